Imports System.ComponentModel

Namespace Clock
    ''' <summary>
    ''' 标题栏的图片按钮（设置按钮、换皮肤共用）：把 背景图片 按 图片宽×图片高 画在正中，鼠标经过时加一层浅灰底。
    ''' 单击由调用者的 Click 处理。
    ''' </summary>
    <ToolboxItem(False)>
    Public MustInherit Class 图片按钮
        Inherits UserControl

        ''' <summary>
        ''' This control never disposes the image; whoever assigns it keeps ownership.
        ''' </summary>
        Private m图片 As Bitmap
        ''' <summary>
        ''' The drawn size defaults to 16×16 whatever the bitmap's own size is, so the image is
        ''' scaled to 图片宽×图片高.
        ''' </summary>
        Private m宽 As Integer = 16
        Private m高 As Integer = 16
        Private 鼠标在上面 As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        ''' <summary>
        ''' Every setter repaints at once.
        ''' </summary>
        Public Property 背景图片 As Bitmap
            Get
                Return m图片
            End Get
            Set(value As Bitmap)
                m图片 = value
                Invalidate()
            End Set
        End Property

        Public Property 图片宽 As Integer
            Get
                Return m宽
            End Get
            Set(value As Integer)
                m宽 = value
                Invalidate()
            End Set
        End Property

        Public Property 图片高 As Integer
            Get
                Return m高
            End Get
            Set(value As Integer)
                m高 = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            鼠标在上面 = True
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            鼠标在上面 = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If 鼠标在上面 Then
                ' The half-transparent grey (alpha 70) is filled before the image, so the image
                ' stays fully visible on top of it.
                Using 底 As New SolidBrush(Color.FromArgb(70, 128, 128, 128))
                    e.Graphics.FillRectangle(底, ClientRectangle)
                End Using
            End If
            If m图片 IsNot Nothing Then
                ' Integer division centres the image. For example, a 24×20 button with a 16×16
                ' image draws it at (4, 2); if the control is smaller, the offsets go negative and
                ' the image is cropped evenly on both sides.
                e.Graphics.DrawImage(m图片, (Width - m宽) \ 2, (Height - m高) \ 2, m宽, m高)
            End If
        End Sub
    End Class
End Namespace
