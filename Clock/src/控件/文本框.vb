Namespace Clock
    ''' <summary>
    ''' 带边框的单行文本框：按 允许输入类型 过滤键入的字符，可显示水印，获得焦点时可弹出 焦点提示。
    ''' 只过滤键盘输入；代码写入 Text（如选好的文件路径）不受限制。
    ''' </summary>
    Public Class 文本框
        Inherits 边框文本框

        ''' <summary>允许键入的内容。只有 汉字_英文_数字 有限制，其余各项不限制。</summary>
        Public Enum 类型
            默认
            普通文本
            文本
            汉字_英文_数字
            全部
            任意内容
            无限制
        End Enum

        ''' <summary>
        ''' One tooltip per control; Dispose releases it.
        ''' </summary>
        Private ReadOnly 提示 As New ToolTip
        ''' <summary>
        ''' The default 默认 does not filter input.
        ''' </summary>
        Public Property 允许输入类型 As 类型 = 类型.默认
        ''' <summary>获得焦点时在框下方显示的提示；Nothing 或空串则不显示。</summary>
        Public Property 焦点提示 As String

        Public Sub New()
            AddHandler TextBox.KeyPress, AddressOf 过滤输入
            ' Only focus arriving at the inner TextBox shows the hint.
            AddHandler TextBox.GotFocus, AddressOf 显示焦点提示
            ' The hint is hidden as soon as the inner TextBox loses focus, even if its 3 s timeout
            ' has not run out.
            AddHandler TextBox.LostFocus, Sub() 提示.Hide(Me)
        End Sub

        Public Property 有光标边框颜色 As Color
            Get
                Return 光标边框色
            End Get
            Set(value As Color)
                光标边框色 = value
            End Set
        End Property

        Public Property 是否只读 As Boolean
            Get
                Return TextBox.ReadOnly
            End Get
            Set(value As Boolean)
                TextBox.ReadOnly = value
            End Set
        End Property

        ''' <summary>
        ''' Only the inner TextBox becomes multi-line; the outer height and the inner box's size are
        ''' left to the designer.
        ''' </summary>
        Public Property 是否显示多行 As Boolean
            Get
                Return TextBox.Multiline
            End Get
            Set(value As Boolean)
                TextBox.Multiline = value
            End Set
        End Property

        Public Property 是否显示水印 As Boolean
            Get
                Return 显示水印
            End Get
            Set(value As Boolean)
                显示水印 = value
            End Set
        End Property

        Public Property 水印文本 As String
            Get
                Return 水印内容
            End Get
            Set(value As String)
                水印内容 = value
            End Set
        End Property

        Public Property 最大长度 As Integer
            Get
                Return TextBox.MaxLength
            End Get
            Set(value As Integer)
                TextBox.MaxLength = value
            End Set
        End Property

        Private Sub 过滤输入(sender As Object, e As KeyPressEventArgs)
            ' Control characters always pass, so Backspace and clipboard shortcuts keep working
            ' even under the restrictive type.
            If 允许输入类型 <> 类型.汉字_英文_数字 OrElse Char.IsControl(e.KeyChar) Then Return
            Dim c As Char = e.KeyChar
            ' ASCII digits and letters pass, along with the CJK Unified Ideographs block
            ' (U+4E00–U+9FFF) and Extension A (U+3400–U+4DBF). For example, 中 (U+4E2D) is
            ' accepted, while the full-width comma ， and the space are rejected.
            Dim 允许 As Boolean = (c >= "0"c AndAlso c <= "9"c) OrElse (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "A"c AndAlso c <= "Z"c) _
                OrElse (c >= ChrW(&H4E00) AndAlso c <= ChrW(&H9FFF)) OrElse (c >= ChrW(&H3400) AndAlso c <= ChrW(&H4DBF))
            e.Handled = Not 允许
        End Sub

        Private Sub 显示焦点提示(sender As Object, e As EventArgs)
            ' The hint appears 2 px below the bottom edge, left-aligned, and stays for 3000 ms.
            If Not String.IsNullOrEmpty(焦点提示) Then 提示.Show(焦点提示, Me, 0, Height + 2, 3000)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then 提示.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
