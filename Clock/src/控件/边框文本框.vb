Imports System.ComponentModel

Namespace Clock
    ''' <summary>
    ''' 文本框、密码框、数字框、热键框共用的外壳：里面是一个无边框的 TextBox（名为 TB），外面画 1 像素的边框，
    ''' 边框颜色随状态变化：无焦点、有焦点、鼠标在上面（有光标）。外层的 Text 读写的就是里面 TextBox 的 Text。
    ''' </summary>
    <ToolboxItem(False)>
    Public MustInherit Class 边框文本框
        Inherits UserControl

        ''' <summary>
        ''' Created once in the constructor and never replaced.
        ''' </summary>
        Private ReadOnly TB As System.Windows.Forms.TextBox
        Private ReadOnly 水印标签 As Label
        Private m无焦点色 As Color = Color.DarkGray
        Private m有焦点色 As Color = Color.Blue
        ''' <summary>鼠标在上面时的边框色；Color.Empty 表示不变色（数字框没有这一项）。</summary>
        Protected 光标边框色 As Color = Color.Empty
        Private m显示水印 As Boolean
        Private m水印文本 As String = ""
        Private m鼠标在上面 As Boolean
        ''' <summary>
        ''' The width seen at the last size change, used to grow or shrink TB by the same amount.
        ''' </summary>
        Private 旧宽 As Integer
        ''' <summary>
        ''' True only while the framework is scaling this control.
        ''' </summary>
        Private 缩放中 As Boolean

        Public Sub New()
            ' Placed at (3, 3) so it sits inside the 1 px border. Its width and height come from
            ' the designer through the TextBox property.
            TB = New System.Windows.Forms.TextBox With {.Name = "TB", .BorderStyle = BorderStyle.None, .Location = New Point(3, 3)}
            水印标签 = New Label With {.AutoSize = False, .ForeColor = Color.DarkGray, .Visible = False, .Cursor = Cursors.IBeam}
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            ' The label is added before TB but then brought to the front, so when visible it
            ' covers TB exactly.
            Controls.Add(水印标签)
            Controls.Add(TB)
            水印标签.BringToFront()
            旧宽 = Width
            AddHandler TB.GotFocus, AddressOf 状态改变
            AddHandler TB.LostFocus, AddressOf 状态改变
            AddHandler TB.TextChanged, AddressOf 状态改变
            ' The label copies TB's bounds, font and back colour whenever any of them change, so
            ' the watermark always sits where the text would be.
            AddHandler TB.LocationChanged, AddressOf 摆放水印
            AddHandler TB.SizeChanged, AddressOf 摆放水印
            AddHandler TB.FontChanged, AddressOf 摆放水印
            AddHandler TB.BackColorChanged, AddressOf 摆放水印
            ' Clicking the watermark focuses TB, which hides the label through the GotFocus
            ' handler.
            AddHandler 水印标签.Click, Sub() TB.Focus()
            AddHandler 水印标签.Paint, AddressOf 画水印
            ' The children raise their own enter and leave events, and the outer control does not
            ' see the mouse over them, so each child reports back here.
            For Each c As Control In New Control() {TB, 水印标签}
                AddHandler c.MouseEnter, AddressOf 鼠标进出
                AddHandler c.MouseLeave, AddressOf 鼠标进出
            Next
        End Sub

        ''' <summary>里面的文本框；设计器直接设置它的各项属性。</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property TextBox As System.Windows.Forms.TextBox
            Get
                Return TB
            End Get
        End Property

        ''' <summary>
        ''' Makes the overridden Text visible and saved in the designer; it reads and writes TB
        ''' directly.
        ''' </summary>
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return TB.Text
            End Get
            Set(value As String)
                TB.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Not read anywhere in this class.
        ''' </summary>
        Public Property TextHeader As String = ""

        Public Property 无焦点边框颜色 As Color
            Get
                Return m无焦点色
            End Get
            Set(value As Color)
                m无焦点色 = value
                Invalidate()
            End Set
        End Property

        Public Property 有焦点边框颜色 As Color
            Get
                Return m有焦点色
            End Get
            Set(value As Color)
                m有焦点色 = value
                Invalidate()
            End Set
        End Property

        ''' <summary>为真时，文本为空且没有焦点，就在文本框位置显示灰色的水印文本。</summary>
        Protected Property 显示水印 As Boolean
            Get
                Return m显示水印
            End Get
            Set(value As Boolean)
                ' The setter refreshes the label's visibility at once.
                m显示水印 = value
                更新水印()
            End Set
        End Property

        Protected Property 水印内容 As String
            Get
                Return m水印文本
            End Get
            Set(value As String)
                ' Nothing is stored as "", so drawing never gets a null string.
                m水印文本 = If(value, "")
                水印标签.Invalidate()
                更新水印()
            End Set
        End Property

        ''' <summary>外层获得焦点时交给里面的文本框，这样调用者的 Focus() 就能把光标放进去。</summary>
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            TB.Focus()
        End Sub

        ''' <summary>宽度变化时里面的文本框跟着伸缩，左右留白不变。窗体按字体缩放时，里面的文本框由框架自己缩放，这里不再加。</summary>
        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If TB IsNot Nothing Then
                ' TB changes by the width difference. For example, growing from 100 to 140 widens
                ' TB by 40. This is skipped during ScaleControl because the framework scales TB
                ' itself, but 旧宽 still follows.
                If Not 缩放中 Then TB.Width += Width - 旧宽
                旧宽 = Width
            End If
        End Sub

        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            缩放中 = True
            MyBase.ScaleControl(factor, specified)
            缩放中 = False
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Focus wins over hover, and hover counts only when 光标边框色 is set; otherwise the
            ' unfocused colour is used.
            Dim 色 As Color = m无焦点色
            If TB.Focused Then
                色 = m有焦点色
            ElseIf m鼠标在上面 AndAlso Not 光标边框色.IsEmpty Then
                色 = 光标边框色
            End If
            Using 笔 As New Pen(色)
                ' Width − 1 and Height − 1 are used because DrawRectangle also paints the right
                ' and bottom edge pixels.
                e.Graphics.DrawRectangle(笔, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            鼠标进出(Me, e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            鼠标进出(Me, e)
        End Sub

        Private Sub 鼠标进出(sender As Object, e As EventArgs)
            ' The pointer is checked against the outer rectangle instead of trusting which control
            ' raised the event. Moving from the border onto TB raises a leave, but the pointer is
            ' still inside, so the state stays true and the border does not flicker.
            Dim 在上面 As Boolean = ClientRectangle.Contains(PointToClient(MousePosition))
            If 在上面 <> m鼠标在上面 Then
                m鼠标在上面 = 在上面
                Invalidate()
            End If
        End Sub

        Private Sub 状态改变(sender As Object, e As EventArgs)
            更新水印()
            Invalidate()
        End Sub

        Private Sub 摆放水印(sender As Object, e As EventArgs)
            水印标签.Bounds = TB.Bounds
            水印标签.Font = TB.Font
            水印标签.BackColor = TB.BackColor
        End Sub

        ''' <summary>水印自己画（不用 Label.Text），行高超出文本框高度时也不会被整行省掉。</summary>
        Private Sub 画水印(sender As Object, e As PaintEventArgs)
            Using 刷 As New SolidBrush(水印标签.ForeColor)
                ' The text is centred vertically. For example, a label 20 px high with a 15 px
                ' line height draws at y = 2.5.
                e.Graphics.DrawString(m水印文本, 水印标签.Font, 刷, 0, (水印标签.Height - 水印标签.Font.GetHeight(e.Graphics)) / 2)
            End Using
        End Sub

        Private Sub 更新水印()
            水印标签.Visible = m显示水印 AndAlso TB.Text = "" AndAlso Not TB.Focused
            ' Kept above TB so it is not hidden behind it.
            If 水印标签.Visible Then 水印标签.BringToFront()
        End Sub
    End Class
End Namespace
