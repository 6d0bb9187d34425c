Imports System.Drawing.Drawing2D

Namespace Clock
    ''' <summary>
    ''' 标题栏的关闭按钮：画一个 "×"，鼠标经过时红底白叉。单击时先引发 Click（调用者可在里面读写窗体上的控件），
    ''' 再关闭自己所在的窗体（按钮可能放在窗体里的 Panel 上，所以用 FindForm 而不是 Parent）。
    ''' </summary>
    Public Class 关闭按钮
        Inherits UserControl

        ''' <summary>
        ''' Set by mouse enter and leave, and read only by OnPaint to choose the red hover
        ''' background and the white cross.
        ''' </summary>
        Private 鼠标在上面 As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            ' The form is found before Click is raised. If a Click handler takes the button off
            ' its form, the form it was on when clicked is still the one closed.
            Dim 窗体 As Form = FindForm()
            MyBase.OnClick(e)
            ' A Click handler may already have closed or disposed the form, so it is closed here
            ' only if it is still alive.
            If 窗体 IsNot Nothing AndAlso Not 窗体.IsDisposed Then 窗体.Close()
        End Sub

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
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim 叉色 As Color = ForeColor
            If 鼠标在上面 Then
                Using 底 As New SolidBrush(Color.FromArgb(232, 17, 35))
                    g.FillRectangle(底, ClientRectangle)
                End Using
                叉色 = Color.White
            End If
            ' The cross is sized from the smaller side. For example, a 30×24 button gives 半 = 4,
            ' so the two strokes span an 8×8 square centred at (15, 12).
            Dim 半 As Single = Math.Min(Width, Height) / 6.0F
            Dim cx As Single = Width / 2.0F, cy As Single = Height / 2.0F
            Using 笔 As New Pen(叉色, 1.5F)
                g.DrawLine(笔, cx - 半, cy - 半, cx + 半, cy + 半)
                g.DrawLine(笔, cx - 半, cy + 半, cx + 半, cy - 半)
            End Using
        End Sub
    End Class
End Namespace
