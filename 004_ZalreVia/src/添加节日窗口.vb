' Builds a festival entry in one of three date modes (Gregorian month and day, lunar month and
' day, or an occurrence of a weekday in a month) and merges it into the list box on 万年历设置窗口. It
' then rewrites the festival file from that list. The radio buttons pick the mode by enabling one
' frame each, and the OK handler reads only the checked mode's controls. Load seeds the pickers
' from today's date. Because changing the Gregorian month rebuilds the day list, the month must be
' set before the day. The mouse handlers let the form be dragged by its body or frames and pull it
' back onto the screen.
Imports System.IO
Imports System.Text
Imports Clock.程序
Imports Clock.系统
Imports Clock.图形图像

Public Class 添加节日窗口
    Inherits SkinForm.CCWin.MainForm


    ''' <summary>
    ''' All three radio buttons share this handler, so each frame's enabled state follows its own
    ''' button on every change.
    ''' </summary>
    Private Sub 单选框_CheckedChanged(sender As Object, e As EventArgs) Handles 单选框1.CheckedChanged, 单选框2.CheckedChanged, 单选框3.CheckedChanged
        框架2.Enabled = 单选框1.Checked
        框架3.Enabled = 单选框2.Checked
        框架4.Enabled = 单选框3.Checked
    End Sub

    '鼠标按下
    Private Sub 添加节日窗口_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles 框架1.MouseDown, 框架3.MouseDown, 框架4.MouseDown, 框架2.MouseDown, Me.MouseDown
        '将窗体移动的控制权交由Windows系统
        ReleaseCapture()
        '发送消息,窗体接收到消息,就是由系统自己处理了
        SendMessageA(Handle, &HA1, 2, 0)
    End Sub


    '鼠标移动
    Private Sub 添加节日窗口_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles 框架1.MouseMove, 框架3.MouseMove, 框架4.MouseMove, 框架2.MouseMove, Me.MouseMove
        ' Clamps the current position so the whole form stays inside 屏幕宽度 by 屏幕高度. Example: with
        ' 屏幕宽度 1920, Width 400 and X 1700, X becomes 1520.
        Dim new_x As Integer
        Dim new_y As Integer
        new_x = Me.Location.X
        new_y = Me.Location.Y

        If new_x > 屏幕宽度 - Me.Width Then
            new_x = 屏幕宽度 - Me.Width
        End If
        If new_y > 屏幕高度 - Me.Height Then
            new_y = 屏幕高度 - Me.Height
        End If
        ' The lower bounds are applied last, so a form larger than the screen ends at 0 rather
        ' than at a negative coordinate.
        If new_x < 0 Then
            new_x = 0
        End If
        If new_y < 0 Then
            new_y = 0
        End If

        Me.Location = New Point(new_x, new_y)
    End Sub

    '窗口关闭
    Private Sub 添加节日窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        System.GC.Collect()
        Me.BackgroundImage = Nothing
    End Sub

    '窗口加载
    Private Sub 添加节日窗口_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim FilePath As String = 读INI("系统配置", "窗口背景图片", "", 配置文件路径)              '窗口背景地址

        If 文件是否为图片(FilePath) Then
            Dim ArrReadFile() As Byte
            ' The image is decoded from an in-memory copy of the bytes, so the Bitmap holds the
            ' MemoryStream rather than the file.
            ArrReadFile = File.ReadAllBytes(FilePath)

            Dim m As New MemoryStream(ArrReadFile)
            Dim img As New Bitmap(m)

            Me.BackgroundImage = img                                      '设置背景图片
        End If

        Me.单选框1.ForeColor = 窗口文字颜色                           '复选标题颜色
        Me.单选框2.ForeColor = 窗口文字颜色
        Me.单选框3.ForeColor = 窗口文字颜色

        Me.标签2.ForeColor = 窗口文字颜色                             '标签颜色
        Me.标签3.ForeColor = 窗口文字颜色
        Me.标签4.ForeColor = 窗口文字颜色


        ' Setting 下拉框6 fires its SelectedIndexChanged handler, which refills 下拉框7 for that month,
        ' so the day index is set afterwards. Now.Day - 1 fits the rebuilt list for the current
        ' month.
        Me.下拉框6.SelectedIndex = Now.Month - 1                      '公历月份
        Me.下拉框7.SelectedIndex = Now.Day - 1                        '公历日
        Me.下拉框1.Text = 农历月                                      '农历月份
        Me.下拉框2.Text = 农历日                                      '农历日
        Me.下拉框3.SelectedIndex = Now.Month - 1                      '星期月份
        Me.下拉框4.SelectedIndex = 0                                  '星期第N个
        Me.下拉框5.SelectedIndex = 0                                  '星期X

        Me.起始年份框.Value = Now.Year

        Me.Cursor = 时钟cur                                           '设置光标
        Me.下拉框6.Cursor = 时钟cur
        Me.下拉框7.Cursor = 时钟cur
        Me.下拉框1.Cursor = 时钟cur
        Me.下拉框2.Cursor = 时钟cur
        Me.下拉框3.Cursor = 时钟cur
        Me.下拉框4.Cursor = 时钟cur
        Me.下拉框5.Cursor = 时钟cur

        Me.单选框1.Cursor = 时钟cur
        Me.单选框2.Cursor = 时钟cur
        Me.单选框3.Cursor = 时钟cur


    End Sub

    '确定按钮
    Private Sub 确定按钮_Click(sender As Object, e As EventArgs) Handles 确定按钮.Click
        Try
            ' Empty names and names containing "|" are rejected before anything changes. The
            ' stored entry uses "|" to close each name.
            If 文本框1.Text = "" Then                       '如果是空白返回

                语音朗读(" 节日名称不能为空！")
                MsgBox("节日名称不能为空！", vbInformation, "添加失败")
                Exit Sub
            End If

            If InStr(1, 文本框1.Text, "|") > 0 Then         '如果有 | 返回

                语音朗读(" 节日名称不能包含 | 字符")
                MsgBox(" 节日名称不能包含 | 字符", vbInformation, "添加失败")
                Exit Sub
            End If

            Dim 名称 As String = Me.文本框1.Text
            If 名称.Length > 32 Then
                名称 = Mid(名称, 1, 32)
            End If


            '公历节日
            If 单选框1.Checked Then
                ' 月 and 日 come out two digits wide. (1).ToString("00") is "01", and adding it to
                ' the integer index converts it to a number. So index 4 gives 5 and then "05",
                ' while index 10 gives "11" with no padding.
                Dim 月 As String
                Dim 日 As String
                Dim 数据 As String

                '十月前的月份补一个0，因为要符合文本模式，便于相互转换
                If 下拉框6.SelectedIndex >= 9 Then
                    月 = 下拉框6.SelectedIndex + (1).ToString("00")
                Else
                    月 = "0" & (下拉框6.SelectedIndex + (1).ToString("00"))
                End If

                '十号前的日期补一个0，因为要符合文本模式，便于相互转换
                If 下拉框7.SelectedIndex >= 9 Then
                    日 = 下拉框7.SelectedIndex + (1).ToString("00")
                Else
                    日 = "0" & (下拉框7.SelectedIndex + (1).ToString("00"))
                End If

                数据 = 月 & 日 & "┃" & 起始年份框.Value & "┆" & 名称 & "|┃"


                ' 公历_节日 returns what is already stored for the MMDD key. If an entry exists, its
                ' line is removed and the new year┆name|┃ text is appended after the old text, so
                ' several festivals share one date line. The removal shrinks the Gregorian group
                ' by one, so inserting at 公历节日数量 - 1 puts the merged line back at the group's end.
                ' A new date goes at 公历节日数量, just after the last Gregorian line.
                Dim 修改日期元素 = 公历_节日("" & 月 & 日)
                If 修改日期元素 IsNot Nothing Then

                    万年历设置窗口.节日列表框.Items.Remove(月 & 日 & "┃" & 修改日期元素.ToString & "┃")
                    数据 = 月 & 日 & "┃" & 修改日期元素.ToString & 起始年份框.Value & "┆" & 名称 & "|┃"
                    万年历设置窗口.节日列表框.Items.Insert(公历节日数量 - 1, 数据)
                Else
                    万年历设置窗口.节日列表框.Items.Insert(公历节日数量, 数据)
                End If

                ' The file is truncated with an empty GB2312 write, then each list line is
                ' appended with its own writer, so the file follows the list box order. Nothing is
                ' written, and 初始化节日 is not called, when the file does not exist.
                If File.Exists(节日文件路径) Then
                    My.Computer.FileSystem.WriteAllText(节日文件路径, "", False, Encoding.GetEncoding("gb2312"))
                    Dim s
                    For Each s In 万年历设置窗口.节日列表框.Items
                        Dim ts As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(节日文件路径, True, Encoding.GetEncoding("gb2312"))
                        ts.Write(s & vbCrLf)
                        ts.Close()
                    Next
                    初始化节日()
                End If
            End If


            '农历节日
            If 单选框2.Checked Then
                ' Lunar month and day are taken as the combo box text rather than padded indexes,
                ' so the key is exactly the text those lists show.
                Dim 月 As String
                Dim 日 As String
                Dim 数据 As String

                月 = 下拉框1.Text
                日 = 下拉框2.Text

                数据 = 月 & 日 & "┃" & 起始年份框.Value & "┆" & 名称 & "|┃"


                ' The list holds the Gregorian group, one extra line, the weekday group, another
                ' extra line, then the lunar group. The insert index adds up those sizes and
                ' subtracts 1 after a removal, as in the Gregorian case. Example: 10 Gregorian, 5
                ' weekday and 3 lunar entries put a new lunar date at 10 + 1 + 5 + 1 + 3 = 20.
                Dim 修改日期元素 = 农历_节日("" & 月 & 日)
                If 修改日期元素 IsNot Nothing Then

                    万年历设置窗口.节日列表框.Items.Remove(月 & 日 & "┃" & 修改日期元素.ToString & "┃")
                    数据 = 月 & 日 & "┃" & 修改日期元素.ToString & 起始年份框.Value & "┆" & 名称 & "|┃"


                    万年历设置窗口.节日列表框.Items.Insert(公历节日数量 + 1 + 星期节日数量 + 1 + 农历节日数量 - 1, 数据)
                Else
                    万年历设置窗口.节日列表框.Items.Insert(公历节日数量 + 1 + 星期节日数量 + 1 + 农历节日数量, 数据)
                End If

                If File.Exists(节日文件路径) Then
                    My.Computer.FileSystem.WriteAllText(节日文件路径, "", False, Encoding.GetEncoding("gb2312"))
                    Dim s
                    For Each s In 万年历设置窗口.节日列表框.Items
                        Dim ts As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(节日文件路径, True, Encoding.GetEncoding("gb2312"))
                        ts.Write(s & vbCrLf)
                        ts.Close()
                    Next
                    初始化节日()
                End If
            End If

            '星期节日
            If 单选框3.Checked Then
                ' The key is the two-digit month, then the occurrence 1 to 6 (5 is second to last,
                ' 6 is last, as the calendar looks them up), then the weekday 0 (Sunday) to 6. The second Sunday of May
                ' gives "0520".
                Dim 月 As String
                Dim 星期 As String
                Dim 第几个 As String
                ' Mid picks by position from "123465", so the fifth choice (index 4) stores 6 and
                ' the sixth (index 5) stores 5. 星期 is the weekday index turned into a single
                ' digit.
                Dim 数据 As String

                '十月前的月份补一个0，因为要符合文本模式，便于相互转换
                If 下拉框3.SelectedIndex >= 9 Then
                    月 = 下拉框3.SelectedIndex + (1).ToString("00")
                Else
                    月 = "0" & (下拉框3.SelectedIndex + (1).ToString("00"))
                End If

                第几个 = Mid("123465", 下拉框4.SelectedIndex + 1, 1)
                星期 = 下拉框5.SelectedIndex

                数据 = 月 & 第几个 & 星期 & "┃" & 起始年份框.Value & "┆" & 名称 & "|┃"


                ' Weekday entries sit after the Gregorian group and its extra line, so a new
                ' weekday date goes at 公历节日数量 + 1 + 星期节日数量, or one less after a removal.
                Dim 修改日期元素 = 星期_节日("" & 月 & 第几个 & 星期)
                If 修改日期元素 IsNot Nothing Then

                    万年历设置窗口.节日列表框.Items.Remove(月 & 第几个 & 星期 & "┃" & 修改日期元素.ToString & "┃")
                    数据 = 月 & 第几个 & 星期 & "┃" & 修改日期元素.ToString & 起始年份框.Value & "┆" & 名称 & "|┃"

                    万年历设置窗口.节日列表框.Items.Insert(公历节日数量 + 1 + 星期节日数量 - 1, 数据)
                Else
                    万年历设置窗口.节日列表框.Items.Insert(公历节日数量 + 1 + 星期节日数量, 数据)
                End If

                If File.Exists(节日文件路径) Then
                    My.Computer.FileSystem.WriteAllText(节日文件路径, "", False, Encoding.GetEncoding("gb2312"))
                    Dim s
                    For Each s In 万年历设置窗口.节日列表框.Items
                        Dim ts As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(节日文件路径, True, Encoding.GetEncoding("gb2312"))
                        ts.Write(s & vbCrLf)
                        ts.Close()
                    Next
                    初始化节日()
                End If
            End If

            万年历窗口.Panel2.Refresh()
            ' Reached only when no exception occurred. Any failure is reported and the dialog
            ' stays open.
            Me.Close()

        Catch ex As Exception
            ' Any exception, including a failure to write the file, is shown here and the form is
            ' not closed.
            MsgBox("保存节日失败：" & ex.Message, vbCritical, "添加失败")
        End Try

    End Sub

    Dim lastMousePosition As Point = Point.Empty
    ''' <summary>
    ''' The sixth choice widens 下拉框4 to 85 and moves 下拉框5 to x 180 with width 67. In both branches
    ''' 下拉框5 ends at x 247 (180 + 67 and 171 + 76), so the row keeps its right edge.
    ''' </summary>
    Private Sub 下拉框4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 下拉框4.SelectedIndexChanged

        If 下拉框4.SelectedIndex = 5 Then
            下拉框4.Width = 85
            下拉框5.Width = 67
            下拉框5.Location = New Point(180, 6)
        Else
            下拉框4.Width = 76
            下拉框5.Width = 76
            下拉框5.Location = New Point(171, 6)
        End If

    End Sub

    ''' <summary>
    ''' Refills a NumericUpDown whose text was cleared with its current Value, so leaving 起始年份框
    ''' blank shows the year that will be saved.
    ''' </summary>
    Protected Sub RecoverNum(ByVal s As Object, ByVal e As EventArgs)
        Dim tb As NumericUpDown = CType(s, NumericUpDown)
        If tb.Text = "" Then
            tb.Text = tb.Value.ToString
        End If

    End Sub
    Private Sub 起始年份框_Leave(sender As Object, e As System.EventArgs) Handles 起始年份框.Leave
        RecoverNum(sender, e)
    End Sub

    Private Sub 下拉框6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 下拉框6.SelectedIndexChanged
        Try
            ' The day list is rebuilt for the chosen month, and the previous day is kept where it
            ' still exists or clamped to the month's last day. February always gets 29 days.
            ' Example: day 31 (index 30) followed by April (index 3) leaves 30 items and selects
            ' index 29.
            Dim 天 As Integer = 下拉框7.SelectedIndex                '确定选择到几号

            下拉框7.Items.Clear()                                   '清空所有子项

            Select Case 下拉框6.SelectedIndex

                Case 1 '选择的是二月
                    For i As Integer = 1 To 29
                        下拉框7.Items.Add(i & "日")
                    Next

                    If 天 > 28 Then
                        下拉框7.SelectedIndex = 28                  '如果之前是选择大于29号时，则跳到29号
                    Else
                        下拉框7.SelectedIndex = 天
                    End If

                Case 0, 2, 4, 6, 7, 9, 11 '选择的是大月
                    For i As Integer = 1 To 31
                        下拉框7.Items.Add(i & "日")
                    Next

                    If 天 > 30 Then
                        下拉框7.SelectedIndex = 30                  '如果之前是选择大于31号时，则跳到31号
                    Else
                        下拉框7.SelectedIndex = 天
                    End If

                Case 3, 5, 8, 10 '选择的是小月
                    For i As Integer = 1 To 30
                        下拉框7.Items.Add(i & "日")
                    Next

                    If 天 > 29 Then
                        下拉框7.SelectedIndex = 29                  '如果之前是选择大于30号时，则跳到30号
                    Else
                        下拉框7.SelectedIndex = 天
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Set to True while the mouse button is held on 标签3 and back to False on release. Nothing in
    ''' this class reads it.
    ''' </summary>
    Dim 是否开始 As Boolean
    Private Sub 标签3_MouseDown(sender As Object, e As MouseEventArgs) Handles 标签3.MouseDown
        是否开始 = True
    End Sub

    Private Sub 标签3_MouseUp(sender As Object, e As MouseEventArgs) Handles 标签3.MouseUp
        是否开始 = False
    End Sub
End Class
