Namespace Clock
    ''' <summary>
    ''' 带边框的数字输入框（万年历的 年、月）：左边是文本框，右边露出 NumUD 的上下箭头。
    ''' 只能键入数字和负号；点箭头时 NumUD 的值写进 Text。Text 每次改变（包括代码写入）都引发 MyTextChanged，
    ''' 调用者在里面做越界回绕并把值写回 NumUD。NumUD 的范围比年份 -4712..9999 宽，箭头越过边界时由调用者回绕。
    ''' </summary>
    Public Class 数字框
        Inherits 边框文本框

        ''' <summary>
        ''' The spinner fills the control behind the text box, so only its arrow buttons at the
        ''' right show. Its ±99999 range gives the caller room to wrap values.
        ''' </summary>
        Private ReadOnly 微调 As New NumericUpDown With {.Minimum = -99999, .Maximum = 99999, .BorderStyle = BorderStyle.None, .TabStop = False}

        Public Event MyTextChanged(sender As Object, e As EventArgs)

        Public Sub New()
            Controls.Add(微调)
            ' The TextBox is brought to the front so it covers the spinner's own edit area.
            TextBox.BringToFront()
            摆放微调()
            AddHandler 微调.ValueChanged, AddressOf 微调值改变
            ' Raised for every change of the inner text, including writes made by 微调值改变 and by the
            ' caller.
            AddHandler TextBox.TextChanged, Sub(s, e) RaiseEvent MyTextChanged(Me, e)
            AddHandler TextBox.KeyPress, AddressOf 过滤输入
        End Sub

        Public ReadOnly Property NumUD As NumericUpDown
            Get
                Return 微调
            End Get
        End Property

        Public Property 最大长度 As Integer
            Get
                Return TextBox.MaxLength
            End Get
            Set(value As Integer)
                TextBox.MaxLength = value
            End Set
        End Property

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            摆放微调()
        End Sub

        Private Sub 摆放微调()
            ' The null check is needed because the base constructor adds child controls and can
            ' trigger OnLayout before this class's field initializers run.
            If 微调 IsNot Nothing Then 微调.SetBounds(1, 1, Width - 2, Height - 2)
        End Sub

        Private Sub 微调值改变(sender As Object, e As EventArgs)
            ' CInt rounds the Decimal value. The comparison avoids a redundant TextChanged when
            ' the caller writes the same value back into NumUD.
            Dim 值 As String = CInt(微调.Value).ToString
            If TextBox.Text <> 值 Then TextBox.Text = 值
        End Sub

        Private Sub 过滤输入(sender As Object, e As KeyPressEventArgs)
            ' Accepts digits, the minus sign at any position, and control characters such as
            ' Backspace and Ctrl+C; every other typed character is discarded.
            e.Handled = Not (Char.IsControl(e.KeyChar) OrElse (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = "-"c)
        End Sub
    End Class
End Namespace
