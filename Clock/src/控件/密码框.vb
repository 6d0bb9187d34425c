Namespace Clock
    ''' <summary>
    ''' 带边框的密码输入框（掩码字符由设计器在里面的 TextBox 上设为 ●），空时显示水印。
    ''' 调用者自己对 Text 加密后保存。
    ''' </summary>
    Public Class 密码框
        Inherits 边框文本框

        ''' <summary>
        ''' Not read anywhere in this class.
        ''' </summary>
        Public Property TextBoxWidth As Integer = 100
        ''' <summary>设计器写入的 "-7"/"7" 和 "2"/"3"；本库没有用到它们的地方，只保存。</summary>
        Public Property 父控件上边距 As String = "0"
        Public Property 父控件左边距 As String = "0"

        ''' <summary>
        ''' Exposes the base 光标边框色. Color.Empty turns the hover colour off, and the new colour shows
        ''' at the next repaint.
        ''' </summary>
        Public Property 有光标边框颜色 As Color
            Get
                Return 光标边框色
            End Get
            Set(value As Color)
                光标边框色 = value
            End Set
        End Property

        ''' <summary>
        ''' The watermark appears only while the box is empty and the inner TextBox has no focus.
        ''' </summary>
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

        ''' <summary>
        ''' Passes straight through to the inner TextBox.MaxLength, where 0 means the system limit.
        ''' </summary>
        Public Property 最大长度 As Integer
            Get
                Return TextBox.MaxLength
            End Get
            Set(value As Integer)
                TextBox.MaxLength = value
            End Set
        End Property
    End Class
End Namespace
