Namespace Clock
    ''' <summary>
    ''' 颜色选择框：整块填成 颜色。左键单击（控件可用时）打开颜色对话框，选定后改 颜色，然后引发 MyMouseUp，
    ''' 调用者在里面 Refresh，并在自己的 Paint 处理里保存颜色。颜色框自己不定时重画。
    ''' </summary>
    Public Class 颜色框
        Inherits UserControl

        ''' <summary>
        ''' Starts white until a caller assigns 颜色; OnPaint reads this field directly.
        ''' </summary>
        Private m颜色 As Color = Color.White

        Public Event MyMouseUp(sender As Object, e As EventArgs)

        Public Sub New()
            ' ResizeRedraw repaints the whole fill after a resize, and the two buffering styles
            ' keep the fill from flickering.
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Property 颜色 As Color
            Get
                Return m颜色
            End Get
            Set(value As Color)
                m颜色 = value
                ' Invalidate makes any assigned colour, including one picked in the dialog, appear
                ' at the next paint.
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Using 刷 As New SolidBrush(m颜色)
                e.Graphics.FillRectangle(刷, ClientRectangle)
            End Using
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            ' Only a left-button release inside the control opens the dialog, so pressing and then
            ' dragging out cancels.
            If e.Button <> MouseButtons.Left OrElse Not ClientRectangle.Contains(e.Location) Then Return
            Using 对话框 As New ColorDialog With {.Color = m颜色, .FullOpen = True}
                If 对话框.ShowDialog(FindForm()) = DialogResult.OK Then 颜色 = 对话框.Color
            End Using
            ' Raised after both OK and Cancel, so handlers cannot tell whether 颜色 changed.
            RaiseEvent MyMouseUp(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
