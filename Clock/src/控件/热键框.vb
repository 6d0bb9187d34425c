Namespace Clock
    ''' <summary>
    ''' 带边框的热键输入框：按下一个组合键即记下它。Text 显示组合（如 "Ctrl + Alt + L"），没有热键时为 "无"；
    ''' 热键A值 是 RegisterHotKey 的修饰键标志（Alt=1，Ctrl=2，Shift=4），热键B值 是虚拟键码。
    ''' 退格键或 Delete（不带修饰键）清除热键。单按修饰键不算一个热键。
    ''' </summary>
    Public Class 热键框
        Inherits 边框文本框

        ''' <summary>
        ''' These values equal RegisterHotKey's MOD_ flags, so 热键A值 can be passed to it as a number.
        ''' </summary>
        Private Const MOD_ALT As Integer = 1
        Private Const MOD_CONTROL As Integer = 2
        Private Const MOD_SHIFT As Integer = 4

        ''' <summary>
        ''' Kept as strings, with "0" meaning no hotkey. 热键B值 holds the Keys code as a decimal
        ''' string.
        ''' </summary>
        Public Property 热键A值 As String = "0"
        Public Property 热键B值 As String = "0"

        Public Sub New()
            TextBox.Text = "无"
            AddHandler TextBox.KeyDown, AddressOf 记录热键
            ' Every typed character is swallowed, so the text changes only through 记录热键.
            AddHandler TextBox.KeyPress, Sub(s, e) e.Handled = True
        End Sub

        Public Property 有光标边框颜色 As Color
            Get
                Return 光标边框色
            End Get
            Set(value As Color)
                光标边框色 = value
            End Set
        End Property

        Private Sub 记录热键(sender As Object, e As KeyEventArgs)
            ' Both flags stop the key from reaching the TextBox, so nothing is typed or deleted by
            ' it.
            e.Handled = True
            e.SuppressKeyPress = True
            Select Case e.KeyCode
                ' Keys.Menu is Alt. A lone modifier returns early and leaves the previous hotkey
                ' unchanged.
                Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu, Keys.LWin, Keys.RWin
                    Return
                Case Keys.Back, Keys.Delete
                    ' Backspace or Delete with a modifier falls through and is recorded as a
                    ' hotkey, such as Ctrl + Delete.
                    If e.Modifiers = Keys.None Then
                        热键A值 = "0"
                        热键B值 = "0"
                        Text = "无"
                        Return
                    End If
            End Select
            Dim 标志 As Integer = 0
            Dim 显示 As String = ""
            ' The display order is always Ctrl, Shift, Alt, whatever order they were pressed in.
            ' For example, Ctrl+Alt+L gives flag 2 Or 1 = 3 and key code 76.
            If e.Control Then 标志 = 标志 Or MOD_CONTROL : 显示 &= "Ctrl + "
            If e.Shift Then 标志 = 标志 Or MOD_SHIFT : 显示 &= "Shift + "
            If e.Alt Then 标志 = 标志 Or MOD_ALT : 显示 &= "Alt + "
            Dim 键名 As String = e.KeyCode.ToString
            ' The codes of D0..D9 equal the character codes of '0'..'9', so "5" is shown instead
            ' of "D5". Other keys show their enum name, such as "F5".
            If e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 Then 键名 = ChrW(e.KeyCode)
            热键A值 = 标志.ToString
            热键B值 = CInt(e.KeyCode).ToString
            Text = 显示 & 键名
        End Sub
    End Class
End Namespace
