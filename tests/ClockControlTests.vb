Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>Clock 库控件（控件\*.vb）里调用者依赖的规则。</summary>
Public Class ClockControlTests

    ''' <summary>调用控件受保护的 OnXxx（按真实类型虚调用），等同于窗口消息引发的事件。</summary>
    Private Shared Sub 引发(c As Control, 方法 As String, e As EventArgs)
        GetType(Control).GetMethod(方法, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    Private Shared Function 键入(框 As Clock.文本框, c As Char) As Boolean
        Dim e As New KeyPressEventArgs(c)
        引发(框.TextBox, "OnKeyPress", e)
        Return Not e.Handled
    End Function

    <Fact>
    Public Sub 文本框_类型过滤键入_代码写入不受限()
        Dim 框 As New Clock.文本框 With {.允许输入类型 = Clock.文本框.类型.汉字_英文_数字}
        Assert.True(键入(框, "中"c) AndAlso 键入(框, "a"c) AndAlso 键入(框, "Z"c) AndAlso 键入(框, "7"c) AndAlso 键入(框, ChrW(8)))
        Assert.False(键入(框, "|"c) OrElse 键入(框, "\"c) OrElse 键入(框, " "c) OrElse 键入(框, "！"c))
        框.Text = "C:\音乐\a.mp3"
        Assert.Equal("C:\音乐\a.mp3", 框.TextBox.Text)
        框.允许输入类型 = Clock.文本框.类型.任意内容
        Assert.True(键入(框, "|"c))
    End Sub

    <Fact>
    Public Sub 热键框_记下修饰标志和键码()
        Dim 框 As New Clock.热键框
        Assert.Equal("无", 框.Text)
        引发(框.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Alt Or Keys.L))
        Assert.Equal({"3", "76", "Ctrl + Alt + L"}, {框.热键A值, 框.热键B值, 框.Text})
        引发(框.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Shift Or Keys.ShiftKey))
        Assert.Equal("Ctrl + Alt + L", 框.Text)
        引发(框.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Shift Or Keys.F5))
        Assert.Equal({"4", "116", "Shift + F5"}, {框.热键A值, 框.热键B值, 框.Text})
        引发(框.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Back))
        Assert.Equal({"0", "0", "无"}, {框.热键A值, 框.热键B值, 框.Text})
    End Sub

    <Fact>
    Public Sub 可调时钟_拖动分针和切换下午引发时间调整()
        Dim 钟 As New Clock.可调时钟 With {.Size = New Size(150, 150)}
        Dim 收到 As New List(Of Date)
        AddHandler 钟.时间调整, Sub(t) 收到.Add(t)
        钟.设置时间(#1/2/2020 10:10:30 AM#)
        引发(钟, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 114, 55, 0))
        Assert.Empty(收到)
        钟.允许用户调整 = True
        引发(钟, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 114, 55, 0))   ' 分针（63°）中段
        引发(钟, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 119, 75, 0))   ' 拖到 3 点方向
        引发(钟, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 119, 75, 0))
        引发(钟, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 75, 118, 0))   ' 上午/下午小按钮
        Assert.Equal({#1/2/2020 10:15:30 AM#, #1/2/2020 10:15:30 PM#}, 收到)
    End Sub

    <Fact>
    Public Sub 关闭按钮_先引发Click再关闭所在窗体()
        Dim 窗体 As New Form, 框架 As New Panel, 按钮 As New Clock.关闭按钮
        框架.Controls.Add(按钮)
        窗体.Controls.Add(框架)
        窗体.Show()
        Dim 单击时已关闭 As Boolean? = Nothing, 已关闭 As Boolean = False
        AddHandler 按钮.Click, Sub() 单击时已关闭 = 已关闭
        AddHandler 窗体.FormClosed, Sub() 已关闭 = True
        引发(按钮, "OnClick", EventArgs.Empty)
        Assert.Equal(False, 单击时已关闭)
        Assert.True(已关闭)
    End Sub
End Class
