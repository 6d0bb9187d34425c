' Runs scheduled entries. Each call of 项目倒计时 advances two counters by one, fires a pending wait
' task when one counter hits its end value, and then checks each entry in 项目全称 and fires the ones
' whose condition holds. Each entry is split on "┃": field 0 picks the schedule kind, field 2
' holds day data and field 3 holds a time or a seconds count. Kinds 0 to 4 set a flag in 项目序号 when
' they fire and are skipped while it stays set. Kinds 5 to 7 have no flag. All firing goes through
' 执行定时任务.
Partial Public Class 主窗口
    Inherits Form

    ' 系统核心

#Region "==========计划任务=========="
    Private Sub 项目倒计时()
        ' A malformed entry throws inside the loop and is skipped; later entries still run.
        Try
            间隔时间 += 1
            开始时间 += 1
            ' Fires only on the call where the counter equals 结束时间 exactly; a counter already past
            ' it does not fire.
            If 开始时间 = 结束时间 Then
                执行定时任务(开始等待全称)
            End If
            ' If 项目全称 is Nothing, UBound throws and the outer Try drops the whole pass.
            For i = 0 To UBound(项目全称)
                Try
                If 项目全称(i) <> "" Then
                    Select Case Split(项目全称(i), "┃")(0)
                        Case 0  '单次定时
                            If 项目序号(i) = False Then
                                ' The window of 0 to -2 seconds still fires a slightly late call.
                                ' For example, a target of 08:00:00 checked at 08:00:01 gives -1.
                                Dim 时差 As Integer = DateDiff("s", Now, CDate(Split(项目全称(i), "┃")(3)))
                                If 时差 <= 0 And 时差 > -3 Then
                                    项目序号(i) = True
                                    执行定时任务(项目全称(i))
                                End If
                            End If
                        Case 1  '一周定时
                            If 项目序号(i) = False Then
                                ' Runs the time check only on days that match neither of the two
                                ' "|"-separated values in field 2.
                                If Not (CStr(Now.DayOfWeek) = Split(Split(项目全称(i), "┃")(2), "|")(0) Or CStr(Now.DayOfWeek) = Split(Split(项目全称(i), "┃")(2), "|")(1)) Then
                                    Dim 现在时间 As String = Date.Now.ToString("HH:mm:ss")
                                    Dim 定时时间 As String = CDate(Split(项目全称(i), "┃")(3)).ToString("HH:mm:ss")
                                    ' Both strings are times of day only, so the date is ignored
                                    ' and the same window applies.
                                    Dim 时差 As Integer = DateDiff("s", 现在时间, 定时时间)
                                    If 时差 <= 0 And 时差 > -3 Then
                                        项目序号(i) = True
                                        执行定时任务(项目全称(i))
                                    End If
                                End If
                            End If
                        Case 2  '每日定时
                            If 项目序号(i) = False Then
                                If Now.DayOfWeek = CDbl(Split(项目全称(i), "┃")(2)) Then
                                    Dim 现在时间 As String = Date.Now.ToString("HH:mm:ss")
                                    Dim 定时时间 As String = CDate(Split(项目全称(i), "┃")(3)).ToString("HH:mm:ss")
                                    Dim 时差 As Integer = DateDiff("s", 现在时间, 定时时间)
                                    If 时差 <= 0 And 时差 > -3 Then
                                        项目序号(i) = True
                                        执行定时任务(项目全称(i))
                                    End If
                                End If
                            End If
                        Case 3  '每月定时
                            If 项目序号(i) = False Then
                                If Now.Day = CDbl(Split(项目全称(i), "┃")(2)) Then
                                    Dim 现在时间 As String = Date.Now.ToString("HH:mm:ss")
                                    Dim 定时时间 As String = CDate(Split(项目全称(i), "┃")(3)).ToString("HH:mm:ss")
                                    Dim 时差 As Integer = DateDiff("s", 现在时间, 定时时间)
                                    If 时差 <= 0 And 时差 > -3 Then
                                        项目序号(i) = True
                                        执行定时任务(项目全称(i))
                                    End If
                                End If
                            End If
                        Case 4  '每年定时
                            If 项目序号(i) = False Then
                                If Now.Month = CDbl(Split(Split(项目全称(i), "┃")(2), "|")(0)) And Now.Day = CDbl(Split(Split(项目全称(i), "┃")(2), "|")(1)) Then
                                    Dim 现在时间 As String = Date.Now.ToString("HH:mm:ss")
                                    Dim 定时时间 As String = CDate(Split(项目全称(i), "┃")(3)).ToString("HH:mm:ss")
                                    Dim 时差 As Integer = DateDiff("s", 现在时间, 定时时间)
                                    If 时差 <= 0 And 时差 > -3 Then
                                        项目序号(i) = True
                                        执行定时任务(项目全称(i))
                                    End If
                                End If
                            End If
                        Case 5  '系统开机后定时
                            ' Whole seconds since system start, so this fires during the one
                            ' second that equals field 3.
                            If (Environment.TickCount \ 1000) = CDbl(Split(项目全称(i), "┃")(3)) Then
                                执行定时任务(项目全称(i))
                            End If
                        Case 6  '空闲定时
                            If Clock.系统.获取空闲时间() = CDbl(Split(项目全称(i), "┃")(3)) Then
                                执行定时任务(项目全称(i))
                            End If
                        Case 7  '循环定时
                            ' Fires when the counter is a multiple of field 3; for example, 30
                            ' fires at 30, 60 and 90. A zero in field 3 makes Double Mod yield
                            ' NaN, so the entry never fires.
                            If 间隔时间 Mod CDbl(Split(项目全称(i), "┃")(3)) = 0 Then
                                执行定时任务(项目全称(i))
                            End If
                    End Select
                End If
                Catch
                End Try
                ' Lets the form handle pending messages between entries during a long list.
                Application.DoEvents()
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
