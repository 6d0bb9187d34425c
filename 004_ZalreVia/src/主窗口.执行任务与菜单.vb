' Runs the scheduled actions and handles the clock window's right-click menu. Each task arrives as
' one string, which 执行定时任务 splits into fields and dispatches by a numeric type to shutdown,
' logoff, restart, spoken time, screen lock, reminders, screenshots, opening files, killing
' processes or a system message. The three delegate procedures store a target method in the shared
' hander field and run it through Invoke, which executes it on the form's UI thread. The menu
' handlers toggle visibility through the INI file and read the same gb2312 memo file that the
' reminder task uses.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports Clock
Imports ZalreVia.DFishShow
Imports System.Text
Imports System.Threading

Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form

#Region "系统通知"


    Private Sub 执行定时任务(ByVal 每项全称 As String)
        Try
            ' The part after the first Chr(8) holds the parameters, separated by "┃", and field 0
            ' selects the task type. A malformed entry, with too few fields or a failed
            ' conversion, throws and is swallowed by the outer Catch, so that task does nothing.
            Dim 每项参数 As String = Split(每项全称, Chr(8))(1)
            Select Case Split(每项参数, "┃")(0)
                Case 0 '关机
                    Dim 类别 As Integer = CInt(Split(每项参数, "┃")(2))
                    ' Field 2 is remapped before the call: 0 becomes 4, 1 becomes 6, 2 becomes 7,
                    ' and any other value passes through unchanged. Field 1 is read as a Boolean
                    ' and field 3 as an integer.
                    If 类别 = 0 Then
                        类别 = 4
                    ElseIf 类别 = 1 Then
                        类别 = 6
                    ElseIf 类别 = 2 Then
                        类别 = 7
                    End If
                    系统.关机(CBool(Split(每项参数, "┃")(1)), 类别, CInt(Split(每项参数, "┃")(3)))
                ' Logoff and restart use the same field layout and the same code remapping as
                ' shutdown.
                Case 1 '注销
                    Dim 类别 As Integer = CInt(Split(每项参数, "┃")(2))
                    If 类别 = 0 Then
                        类别 = 4
                    ElseIf 类别 = 1 Then
                        类别 = 6
                    ElseIf 类别 = 2 Then
                        类别 = 7
                    End If
                    系统.注销(CBool(Split(每项参数, "┃")(1)), 类别, CInt(Split(每项参数, "┃")(3)))
                Case 2 '重启
                    Dim 类别 As Integer = CInt(Split(每项参数, "┃")(2))
                    If 类别 = 0 Then
                        类别 = 4
                    ElseIf 类别 = 1 Then
                        类别 = 6
                    ElseIf 类别 = 2 Then
                        类别 = 7
                    End If
                    系统.重启(CBool(Split(每项参数, "┃")(1)), 类别, CInt(Split(每项参数, "┃")(3)))
                Case 3  '语音报时
                    系统.语音报时(CInt(Split(每项参数, "┃")(1)), False, _
                              CStr(晨起天亮), CStr(晚上天黑))
                    Application.DoEvents()
                Case 4 '锁屏
                    ' Field 2 is decrypted before it is passed, and fields 6 and 7 are passed as
                    ' integers.
                    If 屏幕.屏幕是否已锁() Then Exit Sub '如果已锁，不重复锁
                    ' Field 4 equal to 1 chooses the pet handling in field 5. A value of 1 reopens
                    ' the pet windows and passes False, 2 passes True without reopening, and any
                    ' other value reopens and passes True.
                    If CDbl(Split(每项参数, "┃")(4)) = 1.0 Then '被迫锁屏同时关闭宠物
                        If CDbl(Split(每项参数, "┃")(5)) = 1.0 Then
                            是否关闭宠物鱼 = False
                            ' 是否关闭宠物鱼 is cleared first, then one AnimalShow window is opened per
                            ' file in anm文件列表. Its close-menu text is taken from anm文件名列表 at the
                            ' same index, so the two lists must stay the same length.
                            If anm文件列表.Count > 0 Then
                                For i As Integer = 0 To anm文件列表.Count - 1
                                    Dim childform As New ZalreVia.DFishShow.AnimalShow(anm文件列表.Item(i))
                                    childform.关闭菜单.Text = "关闭" & anm文件名列表(i)
                                    childform.Show()
                                Next
                            End If
                            屏幕.锁屏(Split(每项参数, "┃")(1), 密法.解密(Split(每项参数, "┃")(2), 888), Split(每项参数, "┃")(3), 0, False, CInt(Split(每项参数, "┃")(6)), CInt(Split(每项参数, "┃")(7)))
                        ElseIf CDbl(Split(每项参数, "┃")(5)) = 2.0 Then
                            屏幕.锁屏(Split(每项参数, "┃")(1), 密法.解密(Split(每项参数, "┃")(2), 888), Split(每项参数, "┃")(3), 0, True, CInt(Split(每项参数, "┃")(6)), CInt(Split(每项参数, "┃")(7)))
                        Else
                            是否关闭宠物鱼 = False
                            If anm文件列表.Count > 0 Then
                                For i As Integer = 0 To anm文件列表.Count - 1
                                    Dim childform As New ZalreVia.DFishShow.AnimalShow(anm文件列表.Item(i))
                                    childform.关闭菜单.Text = "关闭" & anm文件名列表(i)
                                    childform.Show()
                                Next
                            End If
                            屏幕.锁屏(Split(每项参数, "┃")(1), 密法.解密(Split(每项参数, "┃")(2), 888), Split(每项参数, "┃")(3), 0, True, CInt(Split(每项参数, "┃")(6)), CInt(Split(每项参数, "┃")(7)))
                        End If
                    Else '不关闭宠物鱼
                        屏幕.锁屏(Split(每项参数, "┃")(1), 密法.解密(Split(每项参数, "┃")(2), 888), Split(每项参数, "┃")(3), 0, False, CInt(Split(每项参数, "┃")(6)), CInt(Split(每项参数, "┃")(7)))
                    End If
                Case 5 '弹窗提示
                    ' Field 1 turns the sound on or off, field 2 names the sound, and field 4
                    ' gives the repeat count. Each built-in name maps to a fixed index passed to
                    ' 播放音效.
                    If CBool(Split(每项参数, "┃")(1)) Then
                        次数 = CInt(Split(每项参数, "┃")(4))
                        Select Case Split(每项参数, "┃")(2)
                            Case "闹铃"
                                系统.播放音效(True, 0, 次数)
                            Case "大钟"
                                系统.播放音效(True, 1, 次数)
                            Case "鸡啼"
                                系统.播放音效(True, 2, 次数)
                            Case "布谷鸟"
                                系统.播放音效(True, 3, 次数)
                            Case "嘀嘀嘀"
                                系统.播放音效(True, 5, 次数)
                            Case "自定义"
                                ' If audio is already playing, only the file and count fields are
                                ' updated and no second playback starts.
                                If 正在播放音频 Then '如果多个自定义提醒，只播一次。
                                    自定义次数 = (CInt(Split(每项参数, "┃")(4)))
                                    音频文件 = Split(每项参数, "┃")(3)
                                Else
                                    自定义次数 = (CInt(Split(每项参数, "┃")(4)))
                                    音频文件 = Split(每项参数, "┃")(3)
                                    MyMCI.播放音频(音频文件, 自定义次数, CInt(Me.Handle))
                                End If
                        End Select
                    End If
                    ' Field 6 is the popup text and field 7 its duration.
                    If CBool(Split(每项参数, "┃")(5)) Then
                        程序辅助类.提醒(Split(每项参数, "┃")(6), CInt(Split(每项参数, "┃")(7)), 8)
                    End If
                    ' The vibration timer starts and 是否继续震动 is set so the timer keeps shaking.
                    If CBool(Split(每项参数, "┃")(8)) Then
                        项目震动时钟.Start()
                        是否继续震动 = True
                    End If
                    If CBool(Split(每项参数, "┃")(9)) Then
                        ' The memo is skipped when the schedule window is open. Otherwise the
                        ' first line whose first space-separated token equals today's date, as in
                        ' "2024年03月05日", is shown. Its text after "┃" has Chr(8) turned into line
                        ' breaks, and field 10 gives the duration.
                        If (Not 日程提醒窗口是否打开) And File.Exists(备忘文件路径) Then
                            Dim 文本内容 As String = My.Computer.FileSystem.ReadAllText(备忘文件路径, Encoding.GetEncoding("gb2312"))
                            Dim 行数() As String = Split(文本内容, vbCrLf)
                            For i As Integer = 0 To UBound(行数)
                                If 行数(i) <> "" Then
                                    If Split(行数(i), " ")(0) = Format(Now(), "yyyy年MM月dd日") Then
                                        Sleep(200)
                                        程序辅助类.提醒(Split(行数(i), "┃")(1).Replace(Chr(8), vbCrLf).Replace(Chr(8), vbCrLf), CInt(Split(每项参数, "┃")(10)), 2)
                                        Exit For
                                    End If
                                Else
                                    Continue For
                                End If
                            Next
                        End If
                    End If
                Case 6  '屏幕截图
                    ' Field 2 is a "|" list: x, y, width, height, then an image-format code at
                    ' index 4. Field 1 picks the full screen (1), the foreground window (2) or
                    ' that custom region (3).
                    Dim 图片格式 As Integer = CInt(Split(Split(每项参数, "┃")(2), "|")(4))
                    If CDbl(Split(每项参数, "┃")(1)) = 1 Then
                        ' Each image is saved in a folder named for the date under field 3 plus
                        ' "\屏幕截图\". Its file name is the current time down to the second, and
                        ' ".jpg" is passed as the extension.
                        Dim FullBm As Image = 屏幕.截图(屏幕宽度, 屏幕高度, 0, 0)
                        屏幕.保存图片(FullBm, FullBm.Width, FullBm.Height, 图片格式, Split(每项参数, "┃")(3) & "\屏幕截图\" & Format(Now(), "yyyy年M月d日"), Format(Now(), "yyyy年M月d日HH点mm分ss秒"), ".jpg")
                    ElseIf CDbl(Split(每项参数, "┃")(1)) = 2 Then
                        活动窗口句柄 = GetForegroundWindow()
                        ' The size comes from the window rectangle. For example, Left 100 and
                        ' Right 900 give a width of 800.
                        GetWindowRect(活动窗口句柄, 活动窗口区域)
                        左X = 活动窗口区域.Left
                        左Y = 活动窗口区域.Top
                        图片宽 = 活动窗口区域.Right - 活动窗口区域.Left
                        图片高 = 活动窗口区域.Bottom - 活动窗口区域.Top
                        Dim ActWinBm As Image = 屏幕.截图(图片宽, 图片高, 左X, 左Y)
                        屏幕.保存图片(ActWinBm, ActWinBm.Width, ActWinBm.Height, 图片格式, Split(每项参数, "┃")(3) & "\屏幕截图\" & Format(Now(), "yyyy年M月d日"), Format(Now(), "yyyy年M月d日HH点mm分ss秒"), ".jpg")
                    ElseIf CDbl(Split(每项参数, "┃")(1)) = 3 Then
                        左X = CInt(Split(Split(每项参数, "┃")(2), "|")(0))
                        左Y = CInt(Split(Split(每项参数, "┃")(2), "|")(1))
                        图片宽 = CInt(Split(Split(每项参数, "┃")(2), "|")(2))
                        图片高 = CInt(Split(Split(每项参数, "┃")(2), "|")(3))
                        Dim 自定义区域Bm As Image = 屏幕.截图(图片宽, 图片高, 左X, 左Y)
                        屏幕.保存图片(自定义区域Bm, 自定义区域Bm.Width, 自定义区域Bm.Height, 图片格式, Split(每项参数, "┃")(3) & "\屏幕截图\" & Format(Now(), "yyyy年M月d日"), Format(Now(), "yyyy年M月d日HH点mm分ss秒"), ".jpg")
                    End If
                Case 7, 9, 10 '打开文件
                    ' Types 7, 9 and 10 all open the path in field 1 with ShellExecute.
                    ShellExecute(CInt(Me.Handle), "Open", Split(每项参数, "┃")(1), Nothing, Nothing, 5)
                Case 8 '关闭程序
                    ' The last four characters are removed to get the process name, so
                    ' "notepad.exe" becomes "notepad". Every process with that name is killed.
                    Dim 关闭名称 As String = Strings.Left(Split(每项参数, "┃")(1), Split(每项参数, "┃")(1).Length - 4)
                    Dim allProcess As Process()
                    If Process.GetProcessesByName(关闭名称).Length > 0 Then
                        allProcess = Process.GetProcessesByName(关闭名称)
                        For i As Integer = 0 To allProcess.Length - 1
                            allProcess(i).Kill()
                        Next
                    End If
                    allProcess = Nothing
                    Application.DoEvents()
                Case 11 '锁定任务栏
                    ' Sends a system-command message to this form's handle.
                    SendMessage(CInt(Me.Handle), &H112, &HF170, 2)
            End Select
        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "显示半透明石英钟"


    Private Sub 标准面板委托处理过程()
        Try
            ' hander is a shared field, and each of these procedures overwrites it before the
            ' synchronous Invoke. Invoke runs the target on the UI thread whichever thread calls
            ' the procedure.
            hander = AddressOf Me.石英钟标准面板
            Invoke(hander)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub 反弹面板委托处理过程()
        Try
            hander = AddressOf Me.石英钟反弹面板
            Invoke(hander)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub 恢复面板委托处理过程()
        Try
            hander = AddressOf Me.石英钟恢复面板
            Invoke(hander)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "右键菜单"

    Private Sub 隐藏_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 隐藏.Click
        ' The visible state is tracked only by the menu item's text, which swaps between "隐藏" and
        ' "显示时钟". The change is saved as 是否可视 in the INI file.
        If 隐藏.Text = "隐藏" Then
            隐藏.Text = "显示时钟"
            隐藏.Image = My.Resources.Resource1.显示
            ' Hiding also turns off 是否自动置顶.
            Me.Hide()
            程序.写INI("系统配置", "是否可视", 0, 配置文件路径)
            是否自动置顶 = False
        ElseIf 隐藏.Text = "显示时钟" Then
            隐藏.Text = "隐藏"
            隐藏.Image = My.Resources.Resource1.隐藏
            Me.Show()
            程序.写INI("系统配置", "是否可视", "1", 配置文件路径)
            ' The 时钟层次 value must contain a "|", because index 1 is read and nothing catches an
            ' error here. Auto-topmost is restored only when that part is "自动置顶".
            If Split(程序.读INI("系统配置", "时钟层次", "", 配置文件路径), "|")(1) = "自动置顶" Then
                是否自动置顶 = True
            End If
        End If
    End Sub

    Private Sub 界面设置_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 界面设置.Click
        软件设置窗口.Show()
    End Sub

    Private Sub 定时设置_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 定时设置.Click
        定时任务窗口.Show()
    End Sub

    Private Sub 今日提示_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 今日提示.Click
        Try
            ' Uses the same memo format as the reminder task, but with a fixed duration of 600.
            ' Only the first line matching today's date is shown. 弹窗提示 records it, so if nothing
            ' matched, a five-second balloon tip appears instead.
            If 日程提醒窗口是否打开 Then Exit Sub
            弹窗提示 = ""
            If File.Exists(备忘文件路径) Then
                Dim 文本内容 As String = My.Computer.FileSystem.ReadAllText(备忘文件路径, Encoding.GetEncoding("gb2312"))
                Dim 行数() As String = Split(文本内容, vbCrLf)
                For i As Integer = 0 To UBound(行数)
                    If 行数(i) <> "" Then
                        If Split(行数(i), " ")(0) = Format(Now(), "yyyy年MM月dd日") Then
                            Sleep(200)
                            程序辅助类.提醒(Split(行数(i), "┃")(1).Replace(Chr(8), vbCrLf).Replace(Chr(8), vbCrLf), 600, 2)
                            弹窗提示 = Split(行数(i), "┃")(1)
                            Exit For
                        End If
                    Else
                        Continue For
                    End If
                Next
            End If
            If 弹窗提示 = "" Then
                通知栏提示.ShowBalloonTip(5000, "今天没有日程备忘信息", "日程备忘信息可在超级万年历窗口中设定", ToolTipIcon.Info)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub 校准时间_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 校准时间.Click
        校时窗口.Show()
    End Sub

#End Region

End Class
