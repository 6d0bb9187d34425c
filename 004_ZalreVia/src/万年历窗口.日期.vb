' Handles year entry and mouse interaction on the calendar form's drawing panel, which shows
' either a month grid of days or a year grid of months, depending on the caption of 年历切换按钮. Year
' edits and clicks update the shared fields 年份, 月份 and 号数 and then call 窗体日期改变事件, which clears the
' day grid, rebuilds the comma-separated per-day string 信息 and repaints Panel2. The mouse handlers
' turn pixel positions into cells of dateArray (month view) or dateArray_1 (year view) and read 信息
' to fill tooltips and dialogs. For this reason 信息 has to belong to the month on screen. The
' fields scrq and scyf hold the last hovered date or month, so the tooltip is only reset when the
' pointer reaches a different cell.
Imports SharpSxwnl
Partial Public Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm

#Region "窗体私有变量定义"
#End Region

    ''' <summary>
    ''' Wraps the typed year around the supported range: below -4712 becomes 9999 and above 9999
    ''' becomes -4712, so stepping past either end cycles. It then syncs the spinner, recomputes the
    ''' first weekday and day count of the current month and clamps the selected day. For example,
    ''' day 31 becomes 30 on moving into a 30-day month. The grid is rebuilt only when no year/month
    ''' crossing is in progress and the calendar window is open.
    ''' </summary>
    Private Sub 年框_MyTextChanged(sender As Object, e As EventArgs) Handles 年.MyTextChanged
        Try
            If 年.Text = "" Or Strings.Left(年.Text, 2) = "-0" Or CInt(年.Text) < -4712 Or (Strings.Left(年.Text, 1) = "-" And 年.Text.Length < 2) Then
                年.Text = 9999
                年.NumUD.Value = 9999
                今天按钮.Focus()
            ElseIf CInt(年.Text) > 9999 Then
                年.Text = -4712
                年.NumUD.Value = -4712
                今天按钮.Focus()
            End If
            年.NumUD.Value = CInt(年.Text)
            年份 = CInt(年.Text)
            第一天的星期 = 获取某月第一天星期(年份, 月份)
            当月天数 = 获取当月天数(年份, 月份)
            ' A zero day count leaves the leap-year label and the grid as they were.
            If 当月天数 = 0 Then Exit Sub
            If 号数 > 当月天数 Then 号数 = 当月天数
            If 是否为闰年(年份) Then
                闰年标签.Visible = True
            Else
                闰年标签.Visible = False
            End If
            If Not 是否跨越年月 And 日历窗口是否打开 Then 窗体日期改变事件()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the 7-by-6 day grid (columns are weekdays, rows are weeks) and concatenates each
    ''' day's information into 信息. The mouse-move handler reads it as 27 comma-separated fields per
    ''' day. It then lays out the month, shows the selected day and repaints. Resetting 是否跨越年月 lets
    ''' the next year edit trigger a rebuild again.
    ''' </summary>
    Private Sub 窗体日期改变事件()
        Dim 日期信息 As String
        Try
            是否跨越年月 = False
            ' Clearing every cell stops a shorter month from keeping dates left by the previous
            ' one. The hit-test handlers treat Nothing or "" as an empty cell.
            For x As Integer = 0 To 5
                For y As Integer = 0 To 6
                    dateArray(y, x) = Nothing
                Next
            Next


            信息 = ""
            当月天数 = 获取当月天数(年份, 月份)
            If 当月天数 > 0 Then
                '循环取出当月每天的农历信息
                For i As Integer = 1 To 当月天数
                    日期信息 = 获取日期信息(年份, 月份, i)
                    ' If any day returns no information, the rebuild stops before yueLiHTML and
                    ' the repaint. 当月天数 is taken for 年份/月份 above, since the year view's paint
                    ' leaves December's count in it and the 31st of a 30-day month returns none.
                    If 日期信息 <> "" Then
                        信息 = 信息 & 获取日期信息(年份, 月份, i)
                    Else
                        Exit Sub
                    End If
                Next
                '月立
                lun.yueLiHTML(年份, 月份, curJD)
                ' 号数 is 1-based while showMessD takes a 0-based index, so day 15 becomes 14. A
                ' value of 0 shows nothing.
                Dim number As Integer = 号数
                If (number > 0) Then showMessD(number - 1)

                Panel2.Refresh()
            End If


        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A left double click in the year view opens the clicked month in the month view. In the month
    ''' view it opens the memo dialog for the hovered day. Other buttons open solar-term dialogs for
    ''' the year or for the day.
    ''' </summary>
    Private Sub Panel2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Panel2.MouseDoubleClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If e.Y < 30 Or e.Y > 30 + 361 Then Exit Sub
                If 年历切换按钮.Text = "月 历" Then
                    ' The year view uses 140×120 pixel cells in 4 columns and 3 rows. Edge pixels
                    ' give index 4 or 3, which are clamped. Example: X=300, Y=200 gives xx=2 and
                    ' yy=170\120=1.
                    Dim xx As Integer = e.X \ 140
                    Dim yy As Integer = (e.Y - 30) \ 120
                    If xx = 4 Then xx = 3
                    If yy = 3 Then yy = 2

                    If dateArray_1(xx, yy) Is Nothing Then Exit Sub
                    月.Text = dateArray_1(xx, yy)
                    年历切换按钮.Text = "年 历"
                    年.Enabled = True
                    年份框.Enabled = True
                    年份框2.Enabled = True
                    月.Enabled = True
                    月份框.Enabled = True
                    月份框2.Enabled = True
                    上一年按钮.Enabled = True
                    上一月按钮.Enabled = True
                    今天按钮.Enabled = True
                    下一月按钮.Enabled = True
                    下一年按钮.Enabled = True
                    时辰提示控件.SetToolTip(年历切换按钮, "切换到年历显示")

                    窗体日期改变事件()

                    今天按钮.Focus()
                Else
                    ' 日期字符 is only set by hovering over a filled cell of a year above 99, so the
                    ' dialog opens for the day last described in the tooltip.
                    If 日期字符 <> "" And CInt(年.Text) > 99 And 年历切换按钮.Text = "年 历" Then '鼠标在指定日历号数上时，用户双击鼠标，就打开 日程备忘窗体
                        日程备忘设置窗口.标签2.Text = 日期字符
                        日程备忘设置窗口.标签3.Text = 星期几
                        日程备忘设置窗口.ShowDialog()
                    End If
                End If
            Else
                If 年历切换按钮.Text = "月 历" Then
                    If e.Y < 30 Or e.Y > 30 + 361 Then Exit Sub
                    Dim xx As Double '用于定位点击之后的号数，获取点击之后它代表的星期几
                    xx = LunarHelper.year2Ayear(年.Text)
                    ' A -10000 result ends the handler without any dialog.
                    If xx = -10000 Then Exit Sub

                    xx += 0


                    If xx < -4712 Then MessageBox.Show("到底了") : Exit Sub
                    ' The yearly table opens only from year 1800 on, the same limit the tooltips
                    ' use when offering the right double click. Its title spans the previous year
                    ' to this one.
                    If 年.Text > 1799 Then
                        年节气信息窗口.标签1.Text = (CInt(年.Text) - 1) & " - " & 年.Text & "年度节气信息"
                        年节气信息窗口.标签2.Text = lun.nianLiHTML(xx) & vbCrLf & lun.nianLi2HTML(xx)
                        年节气信息窗口.ShowDialog()
                    End If

                Else
                    If e.Y < 30 Or e.Y > 30 + 361 Then Exit Sub
                    If 日期字符 <> "" AndAlso 年.Text > 1799 Then
                        ' Builds the lookup from the selected day. After CalcJieQiInfo, the
                        ' current, previous and next JieQiInfo properties are read.
                        Dim ob As New OB  '查公历年月
                        ob.y = Integer.Parse(年份)
                        ob.m = Integer.Parse(月份)
                        ob.d = Integer.Parse(号数)
                        Dim type As CalcJieQiType = CalcJieQiType.准农历法
                        lun.CalcJieQiInfo(ob, type)
                        Dim strInfo = New Text.StringBuilder()

                        ' Each pass writes one block of six lines and a blank line, in the order
                        ' current term, previous term, next term.
                        For i As Integer = 0 To 2
                            Dim jqData As JieQiInfo
                            If i = 0 Then
                                jqData = ob.ThisJieQi
                                strInfo.AppendLine("----------所属节气信息----------")
                            ElseIf i = 1 Then
                                jqData = ob.PreviousJieQi
                                strInfo.AppendLine("<---------前一节气信息----------")
                            Else
                                jqData = ob.NextJieQi
                                strInfo.AppendLine("----------下一节气信息--------->")
                            End If

                            strInfo.AppendLine("节气名称：" + jqData.Name)
                            strInfo.AppendLine("月建名称：" + jqData.YueJian)
                            strInfo.AppendLine("节或气   ：" + If(jqData.JieOrQi, "节", "气"))
                            strInfo.AppendLine("交节时间：" + jqData.Time)
                            ' Only the first 11 characters of the historical time are kept.
                            strInfo.AppendLine("实历交节：" + (jqData.HistoricalTime.Substring(0, 11)))
                            strInfo.AppendLine("交节差异：" + If(jqData.DifferentTime, jqData.DayDifference & " 天", "无"))
                            strInfo.AppendLine()
                        Next


                        日节气信息窗口.标签1.Text = 日期字符
                        日节气信息窗口.标签2.Text = strInfo.ToString()
                        日节气信息窗口.ShowDialog()

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Panel2_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel2.MouseDown
        今天按钮.Focus()
    End Sub

    ''' <summary>
    ''' Now carries the time of day, so it will not match a hovered date parsed from a date-only
    ''' string. The next hover therefore always rebuilds the tooltip.
    ''' </summary>
    Private Sub Panel2_MouseLeave(sender As Object, e As EventArgs) Handles Panel2.MouseLeave
        scrq = Now
        scyf = Now.Month
    End Sub

    Private Sub Panel2_MouseMove(sender As Object, e As MouseEventArgs) Handles Panel2.MouseMove

        ' These bounds keep the cell indices in range without clamping. X=558 gives 558\80=6 or
        ' 558\140=3, and Y=388 gives 358\60=5 or 358\120=2.
        If e.X < 3 OrElse e.X > 555 + 3 Then
            工具提示控件.SetToolTip(Panel2, "")                 '当没有日期信息时可关闭工具提示的重复显示
            Exit Sub
        End If
        If e.Y < 30 Or e.Y > 30 + 358 Then
            工具提示控件.SetToolTip(Panel2, "")                 '当没有日期信息时可关闭工具提示的重复显示
            Exit Sub
        End If
        If 年.Text = "" Then Exit Sub

        Try
            ' Year view: the cell holds a month number. The tooltip is reset only when that month
            ' differs from scyf.
            If 年历切换按钮.Text = "月 历" Then
                Dim xx As Integer = e.X \ 140
                Dim yy As Integer = (e.Y - 30) \ 120
                If dateArray_1(xx, yy) = "" Then
                    工具提示控件.SetToolTip(Panel2, "")
                    scyf = Now.Month
                    Return
                End If

                鼠标位置月份 = dateArray_1(xx, yy)
                If scyf <> 鼠标位置月份 Then
                    scyf = 鼠标位置月份
                    工具提示控件.IsBalloon = False
                    If CInt(年.Text) > 1799 Then
                        工具提示控件.SetToolTip(Panel2, "左键双击该月查看该月详细信息" & vbCrLf & "右键双击查看该年全部节气信息")
                    Else
                        工具提示控件.SetToolTip(Panel2, "左键双击该月查看该月详细信息")
                    End If
                End If
            Else
                ' Month view: cells are 80×60 pixels and hold a date string, or nothing for days
                ' outside the month.
                Dim xx As Integer = e.X \ 80
                Dim yy As Integer = (e.Y - 30) \ 60
                If dateArray(xx, yy) = "" Then
                    日期字符 = ""
                    工具提示控件.SetToolTip(Panel2, "")                 '当没有日期信息时可关闭工具提示的重复显示
                    scrq = Now
                    Exit Sub
                End If
                If 年.Text > 99 Then
                    鼠标位置日期 = CDate(dateArray(xx, yy))                    '接拆分字符串函数的返回值，它将鼠标所在位置的公历日期取出，再转换为当天显示的日期
                    ' Comparing against scrq skips rebuilding the tooltip while the pointer stays
                    ' on the same date.
                    If scrq <> 鼠标位置日期 Then                                '当变量都指代同一个日期时（这段代码在鼠标移动事件中，鼠标移动时会每隔一定时间运行一次，指代的仍可以是同一个日期），就使用上次的老值，不重复  节日.vb 模块中的任务 
                        scrq = 鼠标位置日期
                        If IsDate(鼠标位置日期) Then
                            日期字符 = Format(鼠标位置日期, "yyyy年M月d日")
                            ' "yyyy" pads to four digits, so year 500 gives "0500年1月1日". Dropping
                            ' one leading zero yields "500年1月1日".
                            If Strings.Left(日期字符, 1) = "0" Then 日期字符 = Mid(日期字符, 2, 日期字符.Length)
                            Dim s_2() As String = Split(信息, ",")
                            ' Each day occupies 27 fields of 信息, so day d starts at (d-1)*27. For
                            ' day 3 the base is 54, the weekday is s_2(76) and the lunar month is
                            ' s_2(55).
                            Dim ly_2 As String = s_2(0 + (鼠标位置日期.Day - 1) * 27)           '取出农历年份
                            Dim ln_2 As String = s_2(1 + (鼠标位置日期.Day - 1) * 27) : ln_2 = Strings.Left(ln_2, 2) '取出农历月份
                            Dim 农历节日 As String = 获取农历节日(鼠标位置日期.Year, ly_2 & ln_2)      '取出农历节日
                            Dim 星期节日 As String = 获取星期节日(鼠标位置日期.Year, 鼠标位置日期.Month, 鼠标位置日期.Day)
                            Dim 公历节日 As String = 获取公历节日(鼠标位置日期.Year, 鼠标位置日期.Month, 鼠标位置日期.Day)
                            星期几 = s_2(22 + (鼠标位置日期.Day - 1) * 27)
                            Dim gxr_2 As String = s_2(24 + (鼠标位置日期.Day - 1) * 27)
                            ' Values shorter than 4 characters count as no festival, so they
                            ' cannot stop the plain tooltip from being chosen.
                            If gxr_2.Length < 4 Then gxr_2 = ""
                            Dim yueshen_2 As String = s_2(19 + (鼠标位置日期.Day - 1) * 27)
                            Dim xxx As String = If(CInt(年.Text) > 1799, "左键双击该日查看和编辑日程备忘" & vbCrLf & "右键双击该日查看该日节气信息", "左键双击该日查看和编辑日程备忘")
                            If 是否显示日期提示 Then
                                工具提示控件.IsBalloon = True         '使用气球效果和添加图标
                                If 公历节日 = "" And 农历节日 = "" And gxr_2 = "" And 星期节日 = "" Then
                                    工具提示控件.SetToolTip(Panel2, "公历： " & 日期字符 & "  " & 星期几 & vbCrLf _
                                                & "农历： " & s_2(2 + (鼠标位置日期.Day - 1) * 27) & "  " & ly_2 & ln_2 & "  " & yueshen_2 & vbCrLf _
                                                & "          " & s_2(3 + (鼠标位置日期.Day - 1) * 27) & "  " & s_2(4 + (鼠标位置日期.Day - 1) * 27) & vbCrLf _
                                                & "          起时： " & s_2(5 + (鼠标位置日期.Day - 1) * 27) & vbCrLf _
                                                & xxx & vbCrLf _
                                                & "按住Ctrl键单击可进行日期计算")
                                Else
                                    ' Festivals are joined in the order lunar, weekday-based,
                                    ' Gregorian, then gxr_2, each separated by a space.
                                    Dim jieri3 As String = ""
                                    If 农历节日 <> "" Then jieri3 = 农历节日 & " "
                                    If 星期节日 <> "" Then jieri3 &= 星期节日 & " "
                                    If 公历节日 <> "" Then jieri3 &= 公历节日 & " "
                                    If gxr_2 <> "" Then jieri3 &= gxr_2
                                    工具提示控件.SetToolTip(Panel2, "公历： " & 日期字符 & "  " & 星期几 & vbCrLf _
                                                & "农历： " & s_2(2 + (鼠标位置日期.Day - 1) * 27) & "  " & ly_2 & ln_2 & "  " & yueshen_2 & vbCrLf _
                                                & "          " & s_2(3 + (鼠标位置日期.Day - 1) * 27) & "  " & s_2(4 + (鼠标位置日期.Day - 1) * 27) & vbCrLf _
                                                & "          起时： " & s_2(5 + (鼠标位置日期.Day - 1) * 27) & vbCrLf _
                                                & "节日： " & jieri3 & vbCrLf _
                                                & xxx & vbCrLf _
                                                & "按住Ctrl键单击可进行日期计算")
                                End If
                            Else
                                工具提示控件.IsBalloon = False
                                工具提示控件.SetToolTip(Panel2, xxx & vbCrLf & "按住Ctrl键单击可进行日期计算")
                            End If

                            鼠标位置日期 = Nothing
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Selects the clicked day and rebuilds the view. With Ctrl held, it also reports the number of
    ''' days between this date and the date clicked before it.
    ''' </summary>
    Private Sub Panel2_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel2.MouseClick
        Try
            If e.Y < 30 Or e.Y > 30 + 361 Then Exit Sub

            Dim xx As Integer = e.X \ 80
            Dim yy As Integer = (e.Y - 30) \ 60
            ' Y may reach 391, which gives (361)\60=6, and X may reach column 7. Both are clamped
            ' onto the last row or column.
            If xx = 7 Then xx = 6
            If yy = 6 Then yy = 5
            If dateArray(xx, yy) Is Nothing Then Exit Sub
            号数 = Split(dateArray(xx, yy) & "/", "/")(2)

            If 年份 > 99 Then
                指定号数 = Date.Parse(dateArray(xx, yy))

                Dim kb As New Devices.Keyboard
                ' 旧日期 is updated on every click of a year above 99, with or without Ctrl. A Ctrl
                ' click therefore measures from the last clicked date, and an interval of 0 days
                ' gives no message.
                If kb.CtrlKeyDown Then
                    Dim xx_3 As Integer = Math.Abs(DateDiff("d", 旧日期, 指定号数))
                    Dim str1 As String = Format(指定号数, "yyyy年M月d日")
                    Dim str2 As String = Format(旧日期, "yyyy年M月d日")
                    If Strings.Left(str1, 1) = "0" Then str1 = Mid(str1, 2, str1.Length)
                    If Strings.Left(str2, 1) = "0" Then str2 = Mid(str2, 2, str2.Length)
                    If xx_3 <> 0 Then
                        Clock.系统.语音朗读(str2 & " 与 " & str1 & vbCrLf & "        之间共间隔 " & xx_3 & " 天。")
                        MsgBox(str2 & " 与 " & str1 & vbCrLf & "        之间共间隔 " & xx_3 & " 天。", vbInformation + vbOKOnly, "日期计算结果")
                    End If
                End If
                旧日期 = 指定号数
            End If
            窗体日期改变事件()

        Catch ex As Exception

        End Try
    End Sub

End Class
