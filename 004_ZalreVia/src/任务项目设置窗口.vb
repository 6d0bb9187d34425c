' Collects the settings for one scheduled task and turns them into a pair of "┃"-separated
' strings. The condition part comes from nine radio-button modes, each with its own frame of
' inputs; the action part comes from the task combo box and its data box. The confirm button joins
' the two with ChrW(8) terminators. Delay mode 9 hands the result to 主窗口 as a one-time wait. Every
' other mode appends a line to the schedule file in gb2312, adds it to both lists of 定时任务窗口, and
' reloads the file into 主窗口. The month and day boxes are kept in step so that only valid day
' numbers can be picked.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Text
Imports Clock

Public Class 任务项目设置窗口
    ''' <summary>
    ''' The five voice names are loaded into 类型框 in this order when the task combo is at index 3,
    ''' and the confirm button saves only the chosen index.
    ''' </summary>
    Dim 报时lx() As String = {"普通话男声~小晚", "普通话女声~艾夏", "普通话童声~童童", "广东话女声~姗姗", "四川话女声~小玥"}     '定义一组声明数组 
    Dim 截图lx() As String = {"全屏", "活动窗口"}
    Dim 条件编号 As Integer
    ''' <summary>
    ''' Holds 6 while the Saturday box is checked and 8 otherwise; it is written into the weekly
    ''' condition as the first "|" field.
    ''' </summary>
    Dim 周六值 As Integer = 8
    ''' <summary>
    ''' Holds 0 while the Sunday box is checked and 8 otherwise; it is the second "|" field of the
    ''' weekly condition, so both checked gives "6|0|".
    ''' </summary>
    Dim 周日值 As Integer = 8
    Dim 条件参数, 任务参数 As String

    Private Sub 定时设置窗口A_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        GC.Collect()
        Me.BackgroundImage = Nothing
        Me.Dispose()
    End Sub

    '所窗体四边框的拖动代码，直接复制粘贴到窗体的代码中
    Private Sub 定时设置窗口A_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, 框架.MouseMove
        ' The form is moved back inside the 屏幕宽度 × 屏幕高度 area on every mouse move. The right and
        ' bottom limits are applied before the zero limits, so a form larger than the screen ends
        ' up pinned at the top-left corner.
        Dim l As Integer = Me.Location.X
        Dim t As Integer = Me.Location.Y

        '设置窗口不超过屏幕
        If l > 屏幕宽度 - Me.Width Then l = 屏幕宽度 - Me.Width
        If t > 屏幕高度 - Me.Height Then t = 屏幕高度 - Me.Height
        If l < 0 Then l = 0
        If t < 0 Then t = 0

        Me.Location = New Point(l, t)
    End Sub

    Private Sub 定时设置窗口A_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, 框架.MouseDown, 框架1.MouseDown, 框架2.MouseDown, 框架3.MouseDown, 框架4.MouseDown, 框架5.MouseDown, 框架6.MouseDown, 框架7.MouseDown, 框架8.MouseDown, 框架9.MouseDown, 框架10.MouseDown
        ' Mouse capture is released before the message is sent so that the press on the form or
        ' any of its frames is passed to the window itself, which lets those areas drag the form.
        ReleaseCapture()
        SendMessageA(Me.Handle, 161, 2, 0)
    End Sub

    Private Sub 定时设置窗口_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim 窗口背景图片, 窗口背景文件 As String
        窗口背景图片 = 程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If 图形图像.文件是否为图片(窗口背景图片) = True Then
            Dim bmp As System.Drawing.Bitmap
            Dim b() As Byte '定义一个数组
            ' The image is read into memory and built from a MemoryStream instead of directly from
            ' the path, so the Bitmap does not keep the picture file open.
            b = System.IO.File.ReadAllBytes(窗口背景图片)
            bmp = New System.Drawing.Bitmap(New System.IO.MemoryStream(b))
            Me.BackgroundImage = bmp
        End If

        复选框1.ForeColor = 窗口文字颜色
        复选框2.ForeColor = 窗口文字颜色
        复选框3.ForeColor = 窗口文字颜色
        单选框1.ForeColor = 窗口文字颜色
        单选框2.ForeColor = 窗口文字颜色
        单选框3.ForeColor = 窗口文字颜色
        单选框4.ForeColor = 窗口文字颜色
        单选框5.ForeColor = 窗口文字颜色
        单选框6.ForeColor = 窗口文字颜色
        单选框7.ForeColor = 窗口文字颜色
        单选框8.ForeColor = 窗口文字颜色
        单选框9.ForeColor = 窗口文字颜色

        标签1.ForeColor = 窗口文字颜色
        标签2.ForeColor = 窗口文字颜色
        标签3.ForeColor = 窗口文字颜色
        标签4.ForeColor = 窗口文字颜色
        标签5.ForeColor = 窗口文字颜色
        标签6.ForeColor = 窗口文字颜色
        标签7.ForeColor = 窗口文字颜色
        标签8.ForeColor = 窗口文字颜色
        标签9.ForeColor = 窗口文字颜色
        标签10.ForeColor = 窗口文字颜色
        标签11.ForeColor = 窗口文字颜色
        标签12.ForeColor = 窗口文字颜色
        标签13.ForeColor = 窗口文字颜色

        下拉框1.SelectedIndex = Now.DayOfWeek
        下拉框2.SelectedIndex = DateAndTime.Now.Day - 1
        月份框.SelectedIndex = DateAndTime.Now.Month - 1
        号数框.SelectedIndex = DateAndTime.Now.Day - 1
        任务框.SelectedIndex = 0
        声音框.SelectedIndex = 0

        可调时钟1.设置时间(DateAndTime.Now)

        ' Each input gets the 时钟cur cursor; all other controls keep their default cursor.
        Me.Cursor = 时钟cur
        下拉框1.Cursor = 时钟cur
        下拉框2.Cursor = 时钟cur
        月份框.Cursor = 时钟cur
        号数框.Cursor = 时钟cur
        任务框.Cursor = 时钟cur
        类型框.Cursor = 时钟cur
        声音框.Cursor = 时钟cur
        单选框1.Cursor = 时钟cur
        单选框2.Cursor = 时钟cur
        单选框3.Cursor = 时钟cur
        单选框4.Cursor = 时钟cur
        单选框5.Cursor = 时钟cur
        单选框6.Cursor = 时钟cur
        单选框7.Cursor = 时钟cur
        单选框8.Cursor = 时钟cur
        单选框9.Cursor = 时钟cur
        复选框1.Cursor = 时钟cur
        复选框2.Cursor = 时钟cur
        复选框3.Cursor = 时钟cur
        可调时钟1.Cursor = 时钟cur
    End Sub

    ''' <summary>
    ''' Only the frame that belongs to the checked radio button stays enabled. The clock control is
    ''' shown only for modes 1–5, the ones that take a time of day.
    ''' </summary>
    Private Sub 单选框_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 单选框1.CheckedChanged, 单选框2.CheckedChanged, 单选框3.CheckedChanged, 单选框4.CheckedChanged, 单选框5.CheckedChanged, 单选框6.CheckedChanged, 单选框7.CheckedChanged, 单选框8.CheckedChanged, 单选框9.CheckedChanged
        框架1.Enabled = 单选框1.Checked
        框架2.Enabled = 单选框2.Checked
        框架3.Enabled = 单选框3.Checked
        框架4.Enabled = 单选框4.Checked
        框架5.Enabled = 单选框5.Checked
        框架6.Enabled = 单选框6.Checked
        框架7.Enabled = 单选框7.Checked
        框架8.Enabled = 单选框8.Checked
        框架9.Enabled = 单选框9.Checked

        ' Mode 9 is the one-time delay and is never added to the task list, so its remark is
        ' cleared and locked.
        If 单选框9.Checked = True Then
            备注文本框.Text = ""
            备注文本框.Enabled = False
        Else
            备注文本框.Enabled = True
        End If
        If 单选框1.Checked = False And 单选框2.Checked = False And 单选框3.Checked = False And 单选框4.Checked = False And 单选框5.Checked = False Then
            可调时钟1.Visible = False
        Else
            可调时钟1.Visible = True
        End If
    End Sub

    '任务框选择改变时，判断任务执行形式
    Private Sub 任务框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 任务框.SelectedIndexChanged
        ' Every change first hides and resets the shared type box and data box to their default
        ' size and position, so nothing from the previous choice carries over.
        Dim i As Integer
        框架10.Visible = False
        类型框.Visible = False
        类型框.Width = 132
        任务数据文本框.Visible = False
        任务数据文本框.Text = ""
        任务数据文本框.Width = 308
        任务数据文本框.Location = New Point(196, 418)
        Select Case 任务框.SelectedIndex
            ' Indexes 0–2 share frame 10. Only the checkbox caption changes between them, and the
            ' confirm button saves the index together with that checkbox.
            Case 0
                复选框1.Text = "在关机前"
                框架10.Visible = True
            Case 1
                复选框1.Text = "在注销前"
                框架10.Visible = True
            Case 2
                复选框1.Text = "在重启前"
                框架10.Visible = True
            Case 3
                类型框.Items.Clear()
                For i = 0 To 4
                    类型框.Items.Add(报时lx(i))
                Next
                类型框.Visible = True
                类型框.SelectedIndex = 0
            ' Indexes 4, 5, 6 and 10 show the data box and open a modal settings window. The
            ' confirm button refuses to save while the data box is empty.
            Case 4
                任务数据文本框.Visible = True
                锁屏设置窗口.ShowDialog()
            Case 5
                任务数据文本框.Visible = True
                提醒设置窗口.ShowDialog()
            Case 6
                任务数据文本框.Visible = True
                截图设置窗口.ShowDialog()
            ' If the file dialog is cancelled, the combo returns to index 0, which runs this
            ' handler again and sets up the index-0 layout.
            Case 7
                任务数据文本框.Visible = True
                OpenFileDialog1.InitialDirectory = "C:\Users\Public"
                OpenFileDialog1.FileName = "Documents"
                OpenFileDialog1.Filter = "(*.exe)|*.exe"
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    任务数据文本框.Text = OpenFileDialog1.FileName
                Else
                    任务框.SelectedIndex = 0
                End If
            ' Unlike index 7, only the file name without its folder is kept, taken from
            ' FileInfo.Name.
            Case 8
                任务数据文本框.Visible = True
                Dim FI As FileInfo
                OpenFileDialog1.InitialDirectory = "C:\Users\Public"
                OpenFileDialog1.FileName = "Documents"
                OpenFileDialog1.Filter = "(*.exe)|*.exe"
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    FI = New FileInfo(OpenFileDialog1.FileName)
                    任务数据文本框.Text = FI.Name
                Else
                    任务框.SelectedIndex = 0
                End If
            Case 9
                任务数据文本框.Visible = True
                OpenFileDialog1.InitialDirectory = "C:\Users\Public"
                OpenFileDialog1.FileName = "Documents"
                OpenFileDialog1.Filter = "(*.*)|*.*"
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    任务数据文本框.Text = OpenFileDialog1.FileName
                Else
                    任务框.SelectedIndex = 0
                End If
            Case 10
                任务数据文本框.Visible = True
                网址设置窗口.ShowDialog()
            Case 11
        End Select
    End Sub

    ''' <summary>
    ''' 处理数字框输入空内容时恢复原来的数字
    ''' </summary>
    Protected Sub RecoverNum(ByVal s As Object, ByVal e As EventArgs)
        Dim num As System.Windows.Forms.NumericUpDown = DirectCast(s, System.Windows.Forms.NumericUpDown)
        ' A NumericUpDown whose text was deleted still holds its last Value, so that value is
        ' written back as text when focus leaves.
        If num.Text = "" Then
            num.Text = num.Value.ToString
        End If
    End Sub

    Private Sub 数字框_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 延时分文本框A.Leave, 延时分文本框B.Leave, 延时分文本框C.Leave, 延时分文本框D.Leave, 延时秒文本框A.Leave, 延时秒文本框B.Leave, 延时秒文本框C.Leave, 延时秒文本框D.Leave, 数字框9.Leave
        RecoverNum(sender, e)
    End Sub

    Private Sub 延时分文本框A_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 延时分文本框A.ValueChanged, 延时分文本框B.ValueChanged, 延时分文本框C.ValueChanged, 延时分文本框D.ValueChanged
        Dim Yanshi As Object
        ' The sender is told apart by TabIndex, read late-bound, so the four minute boxes must
        ' keep the TabIndex values 220–223.
        Yanshi = sender.tabindex
        If Yanshi = 220 Then
            ' With zero minutes the seconds box cannot go below 5, so a delay is never shorter
            ' than 5 seconds. For example, 0 min forces at least 0:05, while 1 min allows 1:00.
            If 延时分文本框A.Value = 0 Then
                延时秒文本框A.Minimum = 5
            Else
                延时秒文本框A.Minimum = 0
            End If
        ElseIf Yanshi = 221 Then
            If 延时分文本框B.Value = 0 Then
                延时秒文本框B.Minimum = 5
            Else
                延时秒文本框B.Minimum = 0
            End If
        ElseIf Yanshi = 222 Then
            If 延时分文本框C.Value = 0 Then
                延时秒文本框C.Minimum = 5
            Else
                延时秒文本框C.Minimum = 0
            End If
        ElseIf Yanshi = 223 Then
            If 延时分文本框D.Value = 0 Then
                延时秒文本框D.Minimum = 5
            Else
                延时秒文本框D.Minimum = 0
            End If
        End If
    End Sub

    Private Sub 可调时钟1_时间调整_1(接收 As Date) Handles 可调时钟1.时间调整
        ' A time picked on the adjustable clock is copied only into the time box of the checked
        ' mode. Modes 6–9 have no time box and ignore it.
        If 单选框1.Checked = True Then
            时间框1.Value = 接收
        End If
        If 单选框2.Checked = True Then
            时间框2.Value = 接收
        End If
        If 单选框3.Checked = True Then
            时间框3.Value = 接收
        End If
        If 单选框4.Checked = True Then
            时间框4.Value = 接收
        End If
        If 单选框5.Checked = True Then
            时间框5.Value = 接收
        End If
    End Sub

    Private Sub 确定按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定按钮.Click
        ' Indexes 4–10 need something in the data box; index 3 and below and index 11 carry their
        ' settings elsewhere.
        If 任务框.SelectedIndex > 3 And 任务框.SelectedIndex < 11 And 任务数据文本框.Text = "" Then
            系统.语音朗读(" 请设置执行的任务！")
            MsgBox("请设置执行的任务！", MsgBoxStyle.Information, "设置失败")
            Exit Sub
        End If

        ' The action string starts with the task index. For example, index 0 with the checkbox on,
        ' sound 2 and a value of 10 gives "0┃1┃2┃10┃".
        Select Case 任务框.SelectedIndex
            Case 0, 1, 2
                任务参数 = 任务框.SelectedIndex & "┃" & If(复选框1.Checked = True, 1, 0) & "┃" & 声音框.SelectedIndex & "┃" & 数字框9.Value & "┃"
            Case 3
                任务参数 = 任务框.SelectedIndex & "┃" & 类型框.SelectedIndex & "┃"
            Case 4, 5, 6, 7, 8, 9, 10
                任务参数 = 任务框.SelectedIndex & "┃" & 任务数据文本框.Text & "┃"
            Case 11
                任务参数 = 任务框.SelectedIndex & "┃" & "┃"
        End Select

        Dim 截图方式 As String = ""
        ' For a screenshot task, the first "┃" field of the data box, compared with 1, 2 or 3,
        ' picks the wording added to the description.
        If 任务框.Text = "截图" Then
            If Split(任务数据文本框.Text, "┃")(0) = 1 Then
                截图方式 = "全屏"
            ElseIf Split(任务数据文本框.Text, "┃")(0) = 2 Then
                截图方式 = "前台活动窗口"
            ElseIf Split(任务数据文本框.Text, "┃")(0) = 3 Then
                截图方式 = "屏幕指定位置"
            End If
        End If

        ' Each condition string is the mode number, then a readable description, then a
        ' mode-specific field, then the time or seconds value, then the remark, each followed by
        ' "┃". The description is field 1 and is shown in the task list.
        If 单选框1.Checked = True Then
            条件参数 = 0 & "┃" & 单选框1.Text & 日期框1.Text & " " & 时间框1.Text & "执行" & 截图方式 & 任务框.Text & "┃┃" & 日期框1.Text & " " & 时间框1.Text & "┃" & 备注文本框.Text & "┃"
        End If
        If 单选框2.Checked = True Then
            条件参数 = 1 & "┃" & 单选框2.Text & 时间框2.Text & "执行" & 截图方式 & 任务框.Text & "┃" & 周六值 & "|" & 周日值 & "|┃" & 时间框2.Text & "┃" & 备注文本框.Text & "┃"
        End If
        If 单选框3.Checked = True Then
            条件参数 = 2 & "┃" & 单选框3.Text & 下拉框1.Text & 时间框3.Text & "执行" & 截图方式 & 任务框.Text & "┃" & 下拉框1.SelectedIndex & "┃" & 时间框3.Text & "┃" & 备注文本框.Text & "┃"
        End If
        ' The day-of-month and month values are stored as SelectedIndex + 1. For example, the
        ' third entry is saved as 3.
        If 单选框4.Checked = True Then
            条件参数 = 3 & "┃" & 单选框4.Text & 下拉框2.Text & 时间框4.Text & "执行" & 截图方式 & 任务框.Text & "┃" & 下拉框2.SelectedIndex + 1 & "┃" & 时间框4.Text & "┃" & 备注文本框.Text & "┃"
        End If
        If 单选框5.Checked = True Then
            条件参数 = 4 & "┃" & 单选框5.Text & 月份框.Text & 号数框.Text & 时间框5.Text & "执行" & 截图方式 & 任务框.Text & "┃" & 月份框.SelectedIndex + 1 & "|" & 号数框.SelectedIndex + 1 & "|┃" & 时间框5.Text & "┃" & 备注文本框.Text & "┃"
        End If

        ' The delay is saved as total seconds. For example, 2 min 30 s reads "2分30秒后执行" and stores
        ' 150. With 2 min 0 s the text becomes "2分钟" and the value is 120.
        If 单选框6.Checked = True Then
            Dim 分 As String
            分 = If(延时秒文本框A.Value = 0, "分钟", "分")
            条件参数 = 5 & "┃" & 单选框6.Text & If(延时分文本框A.Value = 0, "", 延时分文本框A.Value & 分) & If(延时秒文本框A.Value = 0, "", 延时秒文本框A.Value & "秒") & "后执行" & 截图方式 & 任务框.Text & "┃┃" & 延时分文本框A.Value * 60 + 延时秒文本框A.Value & "┃" & 备注文本框.Text & "┃"
        End If
        If 单选框7.Checked = True Then
            Dim 分 As String
            分 = If(延时秒文本框B.Value = 0, "分钟", "分")
            条件参数 = 6 & "┃" & 单选框7.Text & If(延时分文本框B.Value = 0, "", 延时分文本框B.Value & 分) & If(延时秒文本框B.Value = 0, "", 延时秒文本框B.Value & "秒") & "后执行" & 截图方式 & 任务框.Text & "┃┃" & 延时分文本框B.Value * 60 + 延时秒文本框B.Value & "┃" & 备注文本框.Text & "┃"
        End If
        If 单选框8.Checked = True Then
            Dim 分 As String
            分 = If(延时秒文本框C.Value = 0, "分钟", "分")
            条件参数 = 7 & "┃" & 单选框8.Text & If(延时分文本框C.Value = 0, "", 延时分文本框C.Value & 分) & If(延时秒文本框C.Value = 0, "", 延时秒文本框C.Value & "秒") & "后执行" & 截图方式 & 任务框.Text & "┃┃" & 延时分文本框C.Value * 60 + 延时秒文本框C.Value & "┃" & 备注文本框.Text & "┃"
        End If
        ' Mode 9 skips the file and the list. The combined string goes to 主窗口 as a countdown from
        ' 0 to the total seconds.
        If 单选框9.Checked = True Then
            Dim 分 As String
            分 = If(延时秒文本框D.Value = 0, "分钟", "分")
            条件参数 = 8 & "┃" & 单选框9.Text & If(延时分文本框D.Value = 0, "", 延时分文本框D.Value & 分) & If(延时秒文本框D.Value = 0, "", 延时秒文本框D.Value & "秒") & "后执行" & 截图方式 & 任务框.Text & "┃┃" & 延时分文本框D.Value * 60 + 延时秒文本框D.Value & "┃" & 备注文本框.Text & "┃"

            主窗口.开始等待全称 = 条件参数 & ChrW(8) & 任务参数 & ChrW(8)
            主窗口.开始时间 = 0
            主窗口.结束时间 = 延时分文本框D.Value * 60 + 延时秒文本框D.Value

            系统.语音朗读(" 注意！此项仅一次有效，还要继续添加定时任务吗？")
            ' "No" closes the form. "Yes" clears only the remark and data boxes, so the other
            ' inputs stay as they are for the next entry.
            If MsgBox("注意！此项仅一次有效，还要继续添加定时任务吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "友情提示") = MsgBoxResult.Yes Then
                备注文本框.Text = ""
                任务数据文本框.Text = ""
            Else
                Me.Close()
                Exit Sub
            End If
        Else
            ' The list row shows the description field and the remark, and the full string goes
            ' into the hidden list. Both are added before the file write, so a failure while
            ' writing leaves the window showing an entry that was not saved.
            Dim listitem As System.Windows.Forms.ListViewItem
            listitem = New System.Windows.Forms.ListViewItem
            listitem.Text = Split(条件参数, "┃")(1)
            listitem.SubItems.Add(备注文本框.Text)
            定时任务窗口.任务表格框.Items.Add(listitem)
            定时任务窗口.定时列表框.Items.Add(条件参数 & ChrW(8) & 任务参数 & ChrW(8))

            ' The file is opened in append mode with gb2312, and each entry becomes one line ended
            ' by ChrW(8) and CRLF.
            Dim 任务 As System.IO.StreamWriter
            任务 = My.Computer.FileSystem.OpenTextFileWriter(定时文件路径, True, System.Text.Encoding.GetEncoding("gb2312"))
            任务.Write(条件参数 & ChrW(8) & 任务参数 & ChrW(8) & vbCrLf)
            任务.Close()
            定时任务窗口.清空任务按钮.Enabled = True

            ' The whole file is read back and split on CRLF. Because of the trailing CRLF, the
            ' last element is always an empty string.
            Dim text As String = My.Computer.FileSystem.ReadAllText(定时文件路径, System.Text.Encoding.GetEncoding("gb2312"))
            主窗口.项目全称 = Split(text, vbCrLf)

            Dim i As Integer
            ' Flags 0 to 500 are cleared, so 主窗口.项目序号 must have at least 501 slots.
            For i = 0 To 500
                主窗口.项目序号(i) = False
            Next

            系统.语音朗读(" 添加成功！还要继续添加定时任务吗？")
            If MsgBox("添加成功！还要继续添加定时任务吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "友情提示") = MsgBoxResult.Yes Then
                备注文本框.Text = ""
                任务数据文本框.Text = ""
            Else
                Me.Close()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub 复选框2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 复选框2.CheckedChanged
        周六值 = If(复选框2.Checked = True, 6, 8)
    End Sub

    Private Sub 复选框3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 复选框3.CheckedChanged
        周日值 = If(复选框3.Checked = True, 0, 8)
    End Sub

    Private Sub 月份框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 月份框.SelectedIndexChanged
        Try
            Dim z As Integer
            ' The current day index is kept before the list is rebuilt, then clamped to the new
            ' month length. For example, 31日 (index 30) becomes 30日 (index 29) when April is
            ' picked.
            z = 号数框.SelectedIndex
            号数框.Items.Clear()
            Select Case 月份框.SelectedIndex
                ' Indexes are zero-based, so index 0 is January and index 11 is December.
                Case 0, 2, 4, 6, 7, 9, 11   '1 3 5 7 8 10 12 月的31天　　
                    Dim i As Integer
                    For i = 1 To 31
                        号数框.Items.Add(i & "日")
                    Next
                    If z > 30 Then
                        号数框.SelectedIndex = 30
                    Else
                        号数框.SelectedIndex = z
                    End If
                Case 3, 5, 8, 10  '4 6 9 11 月的30天　　
                    Dim i As Integer
                    For i = 1 To 30
                        号数框.Items.Add(i & "日")
                    Next
                    If z > 29 Then
                        号数框.SelectedIndex = 29
                    Else
                        号数框.SelectedIndex = z
                    End If
                ' February always gets 29 days, whatever the year.
                Case 1   '二月最多29天　　 
                    Dim i As Integer
                    For i = 1 To 29
                        号数框.Items.Add(i & "日")
                    Next
                    If z > 28 Then
                        号数框.SelectedIndex = 28
                    Else
                        号数框.SelectedIndex = z
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
End Class
