' Draws the calendar panel in one of two layouts and then fills the detail labels for the selected
' day. On each paint it first reads display switches and six colours from the INI file and
' rebuilds the shared text brushes. When the toggle button reads "月 历", it draws a 4×3 grid of
' small month blocks and stops there. Otherwise it draws a 7×6 grid for the current month, using
' 信息 split into 27 comma-separated fields per day. It then uses the fields of day 号数 to set the
' year-title, festival, lunar, 十二建 and 时辰 controls. The dates come from the shared fields 年份, 月份,
' 号数 and 信息 and from the text of the 年 and 月 boxes.
Imports System.Text
Imports System.Media
Imports System.Drawing.Drawing2D
Imports System.Drawing.StringFormat
Imports System.Drawing.Text
Imports DFishShow
Imports Microsoft.Win32
Imports Sxwnl
Imports SkinControl
Imports SkinForm
Imports Clock
Imports 经纬度
Imports ZalreVia.文本处理

Partial Public Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm

#Region "显示月历"

    '显示农历公历
    Private Sub 日历表格_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        ' These four pens and brushes exist only for this paint, so they are declared outside the
        ' Try and disposed in Finally. The text brushes are class fields and are kept instead.
        Dim 提示画笔 As Pen = Nothing
        Dim 白画笔 As Pen = Nothing
        Dim 底色1 As SolidBrush = Nothing
        Dim 底色2 As SolidBrush = Nothing
        Try
            ' The "显示数据" value is split on "|", and parts 1 to 5 set the lunar, solar-term,
            ' festival, background and date-tip switches. Part 0 is not read here. A value with
            ' fewer than six parts throws at the Split index, and the Catch below then ends the
            ' whole paint.
            Dim 数据类型 As String = 读INI("系统配置", "显示数据", "", 配置文件路径)
            是否显示农历 = Split(数据类型, "|")(1)
            是否显示节气 = Split(数据类型, "|")(2)
            是否显示节日 = Split(数据类型, "|")(3)
            是否显示背景年月 = Split(数据类型, "|")(4)
            是否显示日期提示 = Split(数据类型, "|")(5)
            ' "日历颜色" holds six "|"-separated colour values. In order they are workday text, lunar
            ' text, festival text, solar-term text, background year/month (drawn at alpha 80) and
            ' weekend text.
            Dim str日历颜色 As String = 读INI("系统配置", "日历颜色", "", 配置文件路径)
            Dim G As Graphics = e.Graphics
            提示画笔 = New Pen(Color.Blue, 2)
            白画笔 = New Pen(Color.FromArgb(128, 128, 128), 1)
            G.SmoothingMode = Drawing2D.SmoothingMode.Default
            G.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            底色1 = New SolidBrush(Color.FromArgb(80, 255, 255, 255)) '透明白
            底色2 = New SolidBrush(Color.FromArgb(40, 255, 255, 255)) '透明白
            ' Each text brush is a class field that survives between paints, so the old brush is
            ' disposed before a new one replaces it. Without this, every repaint would leak one
            ' GDI brush per colour.
            If 工作日颜色 IsNot Nothing Then 工作日颜色.Dispose()
            工作日颜色 = New SolidBrush(颜色值转颜色(Split(str日历颜色, "|")(0))) '文字  工作日
            If 农历颜色 IsNot Nothing Then 农历颜色.Dispose()
            农历颜色 = New SolidBrush(颜色值转颜色(Split(str日历颜色, "|")(1))) '换行文字农历
            If 阳历节日颜色 IsNot Nothing Then 阳历节日颜色.Dispose()
            阳历节日颜色 = New SolidBrush(颜色值转颜色(Split(str日历颜色, "|")(2))) '公历节日文字
            If 节气颜色 IsNot Nothing Then 节气颜色.Dispose()
            节气颜色 = New SolidBrush(颜色值转颜色(Split(str日历颜色, "|")(3))) '节气文字
            If 背景笔色 IsNot Nothing Then 背景笔色.Dispose()
            背景笔色 = New SolidBrush(Color.FromArgb(80, 颜色值转颜色(Split(str日历颜色, "|")(4))))
            If 周末颜色 IsNot Nothing Then 周末颜色.Dispose()
            周末颜色 = New SolidBrush(颜色值转颜色(Split(str日历颜色, "|")(5))) '文字 周末
            节日标签.ForeColor = 颜色值转颜色(Split(str日历颜色, "|")(2))
            ' Only indexes 0 to 2 are used. rect1 holds x positions (0 for a one-digit day, 1 for
            ' a two-digit day, 2 for lunar text) and rect2 holds y positions (0 for the day
            ' number, 2 for the lunar text).
            Dim rect1(5) As Integer
            Dim rect2(5) As Integer
            ' The toggle text "月 历" means the panel is in year view, so the twelve-month layout is
            ' drawn. The code returns before any month-view drawing or label update.
            If 年历切换按钮.Text = "月 历" Then '年历
                G.FillRectangle(底色2, 0, 0, 561, 30)
                G.FillRectangle(底色1, 0, 30, 561, 361)
                G.DrawLine(白画笔, 0, 0, 560, 0)
                G.DrawLine(白画笔, 0, 30, 560, 30)
                '画横线
                For n1 As Integer = 1 To 3
                    ' Three lines at y = 150, 270 and 390 split the area below the 30-pixel header
                    ' into three 120-pixel rows of month blocks.
                    G.DrawLine(白画笔, 0, 30 + 120 * n1, 560, 30 + 120 * n1)
                Next
                '画竖线
                For m As Integer = 0 To 4
                    ' Five lines at x = 0, 140, 280, 420 and 560 give four 140-pixel-wide month
                    ' columns.
                    G.DrawLine(白画笔, 0 + 140 * m, 0, 0 + 140 * m, 390)
                Next
                '显示星期
                For m2 As Integer = 0 To 3
                    ' Each block repeats the seven weekday initials at 19-pixel steps. Sunday and
                    ' Saturday use the weekend brush and the other days use the workday brush.
                    G.DrawString("日", New Font("宋体", 9, FontStyle.Bold), 周末颜色, 5 + m2 * 140, 8)
                    G.DrawString("一", New Font("宋体", 9, FontStyle.Bold), 工作日颜色, 24 + m2 * 140, 8)
                    G.DrawString("二", New Font("宋体", 9, FontStyle.Bold), 工作日颜色, 43 + m2 * 140, 8)
                    G.DrawString("三", New Font("宋体", 9, FontStyle.Bold), 工作日颜色, 62 + m2 * 140, 8)
                    G.DrawString("四", New Font("宋体", 9, FontStyle.Bold), 工作日颜色, 81 + m2 * 140, 8)
                    G.DrawString("五", New Font("宋体", 9, FontStyle.Bold), 工作日颜色, 100 + m2 * 140, 8)
                    G.DrawString("六", New Font("宋体", 9, FontStyle.Bold), 周末颜色, 119 + m2 * 140, 8)
                Next
                Dim t As Integer
                Dim 格利高公历偏移 As Integer
                ' t2 is the block row and s2 is the block column, so t counts months row by row.
                ' For example, s2 = 2 and t2 = 1 gives t = 7, which means July sits in row 2,
                ' column 3.
                For t2 As Integer = 0 To 2
                    For s2 As Integer = 0 To 3
                        G.TextRenderingHint = TextRenderingHint.AntiAlias
                        '显示各月数值
                        t += 1
                        ' Records which month each block shows, so other code can map a click
                        ' position back to a month number.
                        dateArray_1(s2, t2) = t
                        '调整1- 9号位置
                        If t < 10 Then
                            ' A one-digit month is drawn 30 pixels further right than a two-digit
                            ' one, so the large faded number sits roughly centred in its 140-pixel
                            ' block.
                            G.DrawString(t, New Font("微软雅黑", 72, FontStyle.Bold), 背景笔色, 24 + s2 * 140, 25 + t2 * 120)  '背景月份
                        Else
                            G.DrawString(t, New Font("微软雅黑", 72, FontStyle.Bold), 背景笔色, -6 + s2 * 140, 25 + t2 * 120)  '背景月份
                        End If
                        '调用组件中函数，并将结果存储到数组中
                        信息 = 中国农历.获取农历日期信息(年.Text, t)
                        ' 信息 is a shared field, and this loop overwrites it once per month. After
                        ' the year view finishes, it holds the data returned for month 12.
                        Dim array1() As String
                        array1 = Split(信息, ",")
                        Dim 年历星期字体 As New Font("", 14)
                        Dim i As Integer
                        i = 1
                        '第一天的星期,第一天为周日时星期为0
                        第一天的星期 = 中国农历.获取某月第一天星期(年.Text, t)
                        '当月天数
                        当月天数 = 中国农历.获取当月天数(年.Text, t)
                        ' If the month has zero days, the whole paint is abandoned, including any
                        ' blocks not yet drawn.
                        If 当月天数 = 0 Then Exit Sub
                        ' Six rows and seven columns form each mini month. i counts the day of the
                        ' month and only moves forward when a day is actually drawn.
                        For d2 As Integer = 0 To 5
                            For d1 As Integer = 0 To 6
                                If d2 = 0 Then
                                    ' In the first row, columns before the first day's weekday
                                    ' stay blank. With 第一天的星期 = 3, day 1 lands in column 3
                                    ' (Wednesday).
                                    If d1 < 第一天的星期 Then
                                    Else
                                        Dim lb1 As String
                                        lb1 = Nothing
                                        If i <= 当月天数 Then
                                            ' Field i-1 of this month's split string is the lunar
                                            ' text shown under day i. Here the split string is
                                            ' indexed one field per day, not in 27-field records
                                            ' as in month view.
                                            lb1 = array1(0 + (i - 1))
                                            '阳历
                                            rect1(0) = 6 + 19 * d1 + s2 * 140
                                            ' Cells are 19 pixels apart. For example, d1 = 3, d2 =
                                            ' 0 in block s2 = 1, t2 = 0 puts day 1 at x = 6+57+140
                                            ' = 203, y = 32. Its lunar text goes at x = 202, y =
                                            ' 45.
                                            rect2(0) = 32 + 19 * d2 + t2 * 120
                                            '农历
                                            rect1(1) = 3 + 19 * d1 + s2 * 140
                                            rect1(2) = 5 + 19 * d1 + s2 * 140
                                            rect2(2) = 45 + 19 * d2 + t2 * 120
                                            ' Columns 1 to 5 are Monday to Friday and take the
                                            ' workday brush. Columns 0 and 6 fall to the Else
                                            ' branch with the weekend brush.
                                            If d1 > 0 AndAlso d1 < 6 Then
                                                ' In October 1582 the ten days dropped at the start
                                                ' of the Gregorian calendar are skipped. After day
                                                ' index 4, the shown number is raised by 10, so
                                                ' index 5 is drawn as 15.
                                                If 年.Text = "1582" And t = 10 And i > 4 Then
                                                    格利高公历偏移 = 10
                                                Else
                                                    格利高公历偏移 = 0
                                                End If
                                                ' Two-digit numbers start 3 pixels further left than
                                                ' one-digit numbers (rect1(1) instead of rect1(0)),
                                                ' so both stay centred over the lunar text.
                                                If i < 10 Then
                                                    G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9), 工作日颜色, rect1(0), rect2(0))
                                                Else
                                                    G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9), 工作日颜色, rect1(1), rect2(0))
                                                End If
                                                If 是否显示农历 = True Then
                                                    G.DrawString(lb1, New Font("微软雅黑", 5), 农历颜色, rect1(2), rect2(2))
                                                End If
                                            Else
                                                ' On weekend columns the offset is only set to 10
                                                ' here and not cleared, so it keeps whatever value
                                                ' the previous day left.
                                                If 年.Text = "1582" And t = 10 And i > 4 Then
                                                    格利高公历偏移 = 10
                                                End If
                                                If i < 10 Then
                                                    G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9, FontStyle.Regular), 周末颜色, rect1(0), rect2(0))
                                                Else
                                                    G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9, FontStyle.Regular), 周末颜色, rect1(1), rect2(0))
                                                End If
                                                If 是否显示农历 = True Then
                                                    G.DrawString(lb1, New Font("微软雅黑", 5), 农历颜色, rect1(2), rect2(2))
                                                End If
                                            End If
                                            i = i + 1
                                        Else
                                            ' Once all days are placed, this leaves only the
                                            ' column loop. The remaining rows of the block run but
                                            ' exit at once, because i stays past 当月天数.
                                            Exit For
                                        End If
                                    End If
                                Else
                                    ' Rows after the first have no leading blanks, so every cell
                                    ' takes the next day until the month runs out. Otherwise the
                                    ' drawing matches the first-row branch.
                                    Dim lb1 As String
                                    lb1 = Nothing
                                    If i <= 当月天数 Then
                                        lb1 = array1(0 + (i - 1))
                                        rect1(0) = 6 + 19 * d1 + s2 * 140
                                        rect2(0) = 32 + 19 * d2 + t2 * 120
                                        rect1(1) = 3 + 19 * d1 + s2 * 140
                                        rect1(2) = 5 + 19 * d1 + s2 * 140
                                        rect2(2) = 45 + 19 * d2 + t2 * 120
                                        If d1 > 0 AndAlso d1 < 6 Then
                                            If 年.Text = "1582" And t = 10 And i > 4 Then
                                                格利高公历偏移 = 10
                                            Else
                                                格利高公历偏移 = 0
                                            End If
                                            If i < 10 Then
                                                G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9), 工作日颜色, rect1(0), rect2(0))
                                            Else
                                                G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9), 工作日颜色, rect1(1), rect2(0))
                                            End If
                                            If 是否显示农历 = True Then
                                                G.DrawString(lb1, New Font("微软雅黑", 5), 农历颜色, rect1(2), rect2(2))
                                            End If
                                        Else
                                            If 年.Text = "1582" And t = 10 And i > 4 Then
                                                格利高公历偏移 = 10
                                            End If
                                            If i < 10 Then
                                                G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9, FontStyle.Regular), 周末颜色, rect1(0), rect2(0))
                                            Else
                                                G.DrawString(i + 格利高公历偏移, New Font("微软雅黑", 9, FontStyle.Regular), 周末颜色, rect1(1), rect2(0))
                                            End If
                                            If 是否显示农历 = True Then
                                                G.DrawString(lb1, New Font("微软雅黑", 5), 农历颜色, rect1(2), rect2(2))
                                            End If
                                        End If
                                        i = i + 1
                                    Else
                                        Exit For
                                    End If
                                End If
                            Next
                        Next
                    Next
                Next
                ' Year view ends here, so the detail labels below keep the values from the last
                ' month-view paint.
                Exit Sub
            End If

            ' The month-view weekday header spaces its names 80 pixels apart to match the 80-pixel
            ' day columns. Sunday and Saturday use the weekend brush.
            G.DrawString("星期日", New Font("宋体", 12, FontStyle.Bold), 周末颜色, 13, 8)
            G.DrawString("星期一", New Font("宋体", 12, FontStyle.Bold), 工作日颜色, 93, 8)
            G.DrawString("星期二", New Font("宋体", 12, FontStyle.Bold), 工作日颜色, 173, 8)
            G.DrawString("星期三", New Font("宋体", 12, FontStyle.Bold), 工作日颜色, 253, 8)
            G.DrawString("星期四", New Font("宋体", 12, FontStyle.Bold), 工作日颜色, 333, 8)
            G.DrawString("星期五", New Font("宋体", 12, FontStyle.Bold), 工作日颜色, 413, 8)
            G.DrawString("星期六", New Font("宋体", 12, FontStyle.Bold), 周末颜色, 493, 8)
            '抗锯齿
            G.TextRenderingHint = TextRenderingHint.AntiAlias
            ' The translucent fills are drawn after the weekday names, so the header text sits
            ' under the 40-alpha white band.
            G.FillRectangle(底色2, 0, 0, 561, 30) '隐藏区
            G.FillRectangle(底色1, 0, 30, 561, 361)
            ' The large faded year is shifted left as its digit count grows, so wider text still
            ' fits. One digit starts at x = 170 and four digits at x = 58. A year of six or more
            ' characters draws no year.
            If (是否显示背景年月) Then
                If 年.Text.ToString.Length = 1 Then
                    G.DrawString(年.Text & "年", New Font("微软雅黑", 85, FontStyle.Bold), 背景笔色, 170, 70)  '背景年月年份
                ElseIf 年.Text.ToString.Length = 2 Then
                    G.DrawString(年.Text & "年", New Font("微软雅黑", 85, FontStyle.Bold), 背景笔色, 130, 70)  '背景年月年份
                ElseIf 年.Text.ToString.Length = 3 Then
                    G.DrawString(年.Text & "年", New Font("微软雅黑", 85, FontStyle.Bold), 背景笔色, 95, 70)  '背景年月年份
                ElseIf 年.Text.ToString.Length = 4 Then
                    G.DrawString(年.Text & "年", New Font("微软雅黑", 85, FontStyle.Bold), 背景笔色, 58, 70)  '背景年月年份
                ElseIf 年.Text.ToString.Length = 5 Then
                    G.DrawString(年.Text & "年", New Font("微软雅黑", 85, FontStyle.Bold), 背景笔色, 35, 70)  '背景年月年份
                End If
                ' 月.Text is compared as a number. Months 10 to 12 start 36 pixels further left
                ' than 1 to 9 to allow for the extra digit.
                If 月.Text > 9 Then
                    G.DrawString(月.Text & "月", New Font("微软雅黑", 85, FontStyle.Bold), 背景笔色, 134, 190) '背景年月月份
                Else
                    G.DrawString(月.Text & "月", New Font("微软雅黑", 85, FontStyle.Bold), 背景笔色, 170, 190) '背景年月月份
                End If
            End If
            G.DrawLine(白画笔, 0, 0, 560, 0)
            G.DrawLine(白画笔, 0, 30, 560, 30)

            '画横线
            For n1 As Integer = 1 To 6
                ' Six lines at y = 90, 150, … 390 split the 360 pixels below the header into six
                ' 60-pixel week rows.
                G.DrawLine(白画笔, 0, 30 + 60 * n1, 560, 30 + 60 * n1)
            Next
            '画竖线
            For m As Integer = 0 To 7
                ' Eight lines at x = 0, 80, … 560 form seven 80-pixel day columns.
                G.DrawLine(白画笔, 0 + 80 * m, 0, 0 + 80 * m, 390)
            Next
            '将数组中的每条数据分别赋值到各变量中
            Dim array() As String
            ' In month view, 信息 is not fetched here; the method splits whatever the shared field
            ' holds. Each day takes 27 consecutive fields, so field k of day n is at k + (n-1)*27.
            array = Split(信息, ",")
            Dim 星期字体 As New Font("", 14)
            Dim i1 As Integer
            i1 = 1
            '第一天的星期,第一天为周日时星期为0
            第一天的星期 = 中国农历.获取某月第一天星期(年.Text, 月.Text)
            '当月天数
            当月天数 = 中国农历.获取当月天数(年.Text, 月.Text)
            ' If no days are found, the paint stops before any day or detail label is drawn.
            If 当月天数 = 0 Then Exit Sub
            Dim 公历偏移 As Integer
            For D2 As Integer = 0 To 5
                For d1 As Integer = 0 To 6
                    If D2 = 0 Then
                        ' Cells before the first weekday of the month stay empty. After that, days
                        ' run left to right and continue row by row.
                        If d1 < 第一天的星期 Then
                        Else
                            Dim 陕西下月1_4 As String
                            Dim lb1 As String
                            Dim lb2 As String
                            Dim 陕西上月26_30 As String
                            Dim 星期节日 As String
                            Dim 星期6号数 As String
                            Dim 中气 As String
                            陕西下月1_4 = Nothing
                            lb1 = Nothing
                            lb2 = Nothing
                            陕西上月26_30 = Nothing
                            星期节日 = Nothing
                            中气 = Nothing

                            ' For each real day, the code reads field 0 (lunar month text) and the
                            ' first two characters of field 1 (lunar day). Together these look up
                            ' the lunar festival, and the Gregorian festival is looked up by year,
                            ' month and day.
                            If i1 <= 当月天数 Then
                                陕西下月1_4 = array(0 + (i1 - 1) * 27)
                                ' Only two characters of field 1 are kept. This short lunar-day
                                ' text is what is compared with "初一" below.
                                lb1 = Strings.Left(array(1 + (i1 - 1) * 27), 2)
                                '公历节日
                                lb2 = 获取公历节日(年份, 月份, i1)
                                陕西上月26_30 = 获取农历节日(年份, 陕西下月1_4 & lb1)
                                ' The slice of 星期旧编号 starting at the first weekday gives one
                                ' character per day of the month. The character at position i1 is
                                ' the tag for this day's weekday.
                                Dim 星期6号数string As String
                                星期6号数string = Mid(星期旧编号, 第一天的星期 + 1, 当月天数)
                                星期6号数 = Strings.Left(星期6号数string, i1)
                                Dim 星期几 As String
                                星期几 = Mid(星期6号数string, i1, 1)
                                ' Splitting on the day's tag counts how often it appears. The
                                ' whole-month count gives the total number of that weekday. The
                                ' count in the first i1 characters gives this day's ordinal. For
                                ' example, total 4 and prefix 3 means the third of four.
                                Dim 第几个星期六 As Integer = 星期6号数string.Split(星期几).Length - 1
                                Dim 第几个星期6 As Integer = 星期6号数.Split(星期几).Length - 1
                                星期节日 = 获取星期节日名称(年份, 月份, 第几个星期6, 星期几)
                                ' Besides the name for the exact ordinal, a day that is the
                                ' second-to-last occurrence also gets any name stored under
                                ' ordinal 5, and the last occurrence gets ordinal 6. This lets
                                ' "last" and "next to last" weekday festivals match. Names are
                                ' joined with a space.
                                If 第几个星期6 = 第几个星期六 - 1 Then
                                    If 获取星期节日名称(年份, 月份, 5, 星期几) <> "" Then
                                        If 星期节日 <> "" Then
                                            星期节日 = 星期节日 & " " & 获取星期节日名称(年份, 月份, 5, 星期几)
                                        Else
                                            星期节日 &= 获取星期节日名称(年份, 月份, 5, 星期几)
                                        End If
                                    End If
                                ElseIf 第几个星期6 = 第几个星期六 Then
                                    If 获取星期节日名称(年份, 月份, 6, 星期几) <> "" Then
                                        If 星期节日 <> "" Then
                                            星期节日 = 星期节日 & " " & 获取星期节日名称(年份, 月份, 6, 星期几)
                                        Else
                                            星期节日 &= 获取星期节日名称(年份, 月份, 6, 星期几)
                                        End If
                                    End If
                                End If

                                ' For October 1582, day index 14 (shown as 24 after the ten-day
                                ' skip) is given the solar term "霜降" directly. Every other day
                                ' takes field 19.
                                If 年.Text = "1582" And 月.Text = "10" And i1 = 14 Then
                                    中气 = "霜降"
                                Else
                                    中气 = array(19 + (i1 - 1) * 27)
                                End If
                                节日 = 陕西上月26_30 & 星期节日 & lb2
                                ' Stores "year/month/day" for this cell, with the day number taken
                                ' before any 1582 offset. Clicks on the grid can then be resolved
                                ' to a date.
                                dateArray(d1, D2) = 年份 & "/" & 月份 & "/" & i1 '返回值存入数组

                                ' 绘制1-31 '       d1 (0-6)  D2 (0-5)
                                If d1 > 0 AndAlso d1 < 6 Then
                                    ' The third "/" part is the day. When it equals the selected
                                    ' 号数, a chocolate ring is drawn behind the day number.
                                    If Split(dateArray(d1, D2) & "/", "/")(2) = 号数 Then
                                        G.DrawEllipse(New Pen(Color.Chocolate, 3), 5 + 80 * d1, 37 + 60 * D2, 38, 29) '画圈圈
                                    End If
                                    If (是否显示节日) Then
                                        If (节日) Is Nothing Then
                                        Else
                                            ' Festival text is cut to its first three characters
                                            ' so it fits in the top-right corner of the 80-pixel
                                            ' cell.
                                            G.DrawString(If(节日.Length > 3, (节日.Substring(0, 3)), (节日)), New Font("微软雅黑", 9), 阳历节日颜色, 40 + 80 * d1, 38 + 60 * D2) '显示公历星期节日
                                        End If
                                    End If
                                    If (是否显示节气) Then
                                        ' A solar term is drawn only when field 19 is not empty.
                                        ' It goes in the lower-right of the cell at 10.5 points.
                                        If (中气 <> "") Then G.DrawString(中气, New Font("微软雅黑", 10.5), 节气颜色, 45 + 80 * d1, 67 + 60 * D2) '显示节气
                                    End If
                                    ' 公历偏移 is only ever set to 10 and never back to 0. Within this
                                    ' paint, every day after index 4 of October 1582 shows its
                                    ' number plus 10.
                                    If 年.Text = "1582" And 月.Text = "10" And i1 > 4 Then
                                        公历偏移 = 10
                                    End If
                                    ' One-digit days start at x+12 and two-digit days at x+7,
                                    ' keeping the 18-point number visually centred in the left
                                    ' part of the cell.
                                    If i1 < 10 Then
                                        G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 工作日颜色, 12 + 80 * d1, 37 + 60 * D2)
                                    Else
                                        G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 工作日颜色, 7 + 80 * d1, 37 + 60 * D2)
                                    End If

                                    If 是否显示农历 = True Then
                                        伏梅 = array(24 + (i1 - 1) * 27)
                                        ' Field 24 is checked first. A value starting with "除夕"
                                        ' shows just "除夕". A value shorter than 5 characters
                                        ' replaces the lunar day, drawn bold and 5 pixels further
                                        ' left when it contains both "(" and ")".
                                        If Mid(伏梅, 1, 2) = "除夕" Then
                                            G.DrawString("除夕", New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                        Else
                                            If 伏梅 <> "" And 伏梅.Length() < 5 Then
                                                '农历天数放中间
                                                If InStr(1, 伏梅, "(") > 0 And InStr(1, 伏梅, ")") > 0 Then
                                                    G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9, FontStyle.Bold), 农历颜色, 80 * d1 + 5, 70 + 60 * D2)
                                                Else
                                                    G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                                End If
                                            Else
                                                ' With no short field-24 text, the lunar day is
                                                ' shown, except on "初一", where the lunar month name
                                                ' appears instead to mark the new month.
                                                G.DrawString(If(lb1 = "初一", 陕西下月1_4, lb1), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                            End If

                                        End If
                                    End If
                                Else
                                    '周末开始
                                    If Split(dateArray(d1, D2) & "/", "/")(2) = 号数 Then
                                        G.DrawEllipse(New Pen(Color.Chocolate, 3), 5 + 80 * d1, 37 + 60 * D2, 38, 29) '画圈圈
                                    End If
                                    If (是否显示节日) Then
                                        If (节日) Is Nothing Then
                                        Else
                                            G.DrawString(If(节日.Length > 3, (节日.Substring(0, 3)), (节日)), New Font("微软雅黑", 9), 阳历节日颜色, 40 + 80 * d1, 38 + 60 * D2) '显示公历星期节日
                                        End If
                                    End If
                                    If (是否显示节气) Then
                                        If (中气 <> "") Then G.DrawString(中气, New Font("微软雅黑", 10.5), 节气颜色, 45 + 80 * d1, 67 + 60 * D2) '显示节气
                                    End If
                                    If 年.Text = "1582" And 月.Text = "10" And i1 > 4 Then
                                        公历偏移 = 10
                                    End If
                                    If i1 < 10 Then
                                        G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 周末颜色, 12 + 80 * d1, 37 + 60 * D2)
                                    Else
                                        G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 周末颜色, 7 + 80 * d1, 37 + 60 * D2)
                                    End If
                                    If 是否显示农历 = True Then
                                        伏梅 = array(24 + (i1 - 1) * 27)
                                        If Mid(伏梅, 1, 2) = "除夕" Then
                                            G.DrawString("除夕", New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                        Else
                                            If 伏梅 <> "" And 伏梅.Length() < 5 Then
                                                '农历天数放中间
                                                If InStr(1, 伏梅, "(") > 0 And InStr(1, 伏梅, ")") > 0 Then
                                                    G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9, FontStyle.Bold), 农历颜色, 80 * d1 + 5, 70 + 60 * D2)
                                                Else
                                                    G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                                End If
                                            Else
                                                G.DrawString(If(lb1 = "初一", 陕西下月1_4, lb1), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                            End If

                                        End If
                                    End If
                                End If
                                ' i1 moves on only after a cell is filled, so the blank leading
                                ' cells do not use up day numbers.
                                i1 = i1 + 1
                            Else
                                ' Past the last day, this ends the current row's column loop.
                                ' Later rows end the same way straight away.
                                Exit For
                            End If
                        End If
                    Else
                        '第一行结束  第二行开始
                        Dim 陕西下月1_4 As String
                        ' This is the branch for rows 2 to 6. It repeats the first-row field
                        ' reading, festival building and drawing without the leading-blank test.
                        Dim lb1 As String
                        Dim lb2 As String
                        Dim 陕西上月26_30 As String
                        Dim 星期节日 As String
                        Dim 星期6号数 As String
                        Dim 中气 As String
                        陕西下月1_4 = Nothing
                        lb1 = Nothing
                        lb2 = Nothing
                        陕西上月26_30 = Nothing
                        星期节日 = Nothing
                        中气 = Nothing

                        If i1 <= 当月天数 Then
                            陕西下月1_4 = array(0 + (i1 - 1) * 27)
                            lb1 = Strings.Left(array(1 + (i1 - 1) * 27), 2)

                            '公历节日
                            lb2 = 获取公历节日(年份, 月份, i1)
                            陕西上月26_30 = 获取农历节日(年份, 陕西下月1_4 & lb1)
                            Dim 星期6号数string As String
                            星期6号数string = Mid(星期旧编号, 第一天的星期 + 1, 当月天数)
                            星期6号数 = Strings.Left(星期6号数string, i1)
                            Dim 星期几 As String
                            星期几 = Mid(星期6号数string, i1, 1)
                            Dim 第几个星期六 As Integer = 星期6号数string.Split(星期几).Length - 1
                            Dim 第几个星期6 As Integer = 星期6号数.Split(星期几).Length - 1
                            星期节日 = 获取星期节日名称(年份, 月份, 第几个星期6, 星期几)
                            If 第几个星期6 = 第几个星期六 - 1 Then
                                If 获取星期节日名称(年份, 月份, 5, 星期几) <> "" Then
                                    If 星期节日 <> "" Then
                                        星期节日 = 星期节日 & " " & 获取星期节日名称(年份, 月份, 5, 星期几)
                                    Else
                                        星期节日 &= 获取星期节日名称(年份, 月份, 5, 星期几)
                                    End If
                                End If
                            ElseIf 第几个星期6 = 第几个星期六 Then
                                If 获取星期节日名称(年份, 月份, 6, 星期几) <> "" Then
                                    If 星期节日 <> "" Then
                                        星期节日 = 星期节日 & " " & 获取星期节日名称(年份, 月份, 6, 星期几)
                                    Else
                                        星期节日 &= 获取星期节日名称(年份, 月份, 6, 星期几)
                                    End If
                                End If
                            End If

                            If 年.Text = "1582" And 月.Text = "10" And i1 = 14 Then
                                中气 = "霜降"
                            Else
                                中气 = array(19 + (i1 - 1) * 27)
                            End If
                            节日 = 陕西上月26_30 & 星期节日 & lb2
                            '公历
                            dateArray(d1, D2) = 年份 & "/" & 月份 & "/" & i1 '返回值存入数组
                            ' Columns 1 to 5 use the workday brush for the day number. Columns 0
                            ' (Sunday) and 6 (Saturday) use the weekend brush. Ring, festival,
                            ' solar term and lunar text are drawn the same way in both.
                            If d1 > 0 AndAlso d1 < 6 Then
                                If Split(dateArray(d1, D2) & "/", "/")(2) = 号数 Then
                                    G.DrawEllipse(New Pen(Color.Chocolate, 3), 5 + 80 * d1, 37 + 60 * D2, 38, 29) '画圈圈
                                End If
                                If (是否显示节日) Then
                                    If (节日) Is Nothing Then
                                    Else
                                        G.DrawString(If(节日.Length > 3, (节日.Substring(0, 3)), (节日)), New Font("微软雅黑", 9), 阳历节日颜色, 40 + 80 * d1, 38 + 60 * D2) '显示公历星期节日
                                    End If

                                End If
                                If (是否显示节气) Then
                                    If (中气 <> "") Then G.DrawString(中气, New Font("微软雅黑", 10.5), 节气颜色, 45 + 80 * d1, 67 + 60 * D2) '显示节气 
                                End If
                                If 年.Text = "1582" And 月.Text = "10" And i1 > 4 Then
                                    公历偏移 = 10
                                End If
                                If i1 < 10 Then
                                    G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 工作日颜色, 12 + 80 * d1, 37 + 60 * D2)
                                Else
                                    G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 工作日颜色, 7 + 80 * d1, 37 + 60 * D2)
                                End If

                                If 是否显示农历 = True Then
                                    伏梅 = array(24 + (i1 - 1) * 27)
                                    If Mid(伏梅, 1, 2) = "除夕" Then
                                        G.DrawString("除夕", New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                    Else
                                        If 伏梅 <> "" And 伏梅.Length() < 5 Then
                                            '农历天数放中间
                                            If InStr(1, 伏梅, "(") > 0 And InStr(1, 伏梅, ")") > 0 Then
                                                G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9, FontStyle.Bold), 农历颜色, 80 * d1 + 5, 70 + 60 * D2)
                                            Else
                                                G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                            End If
                                        Else
                                            G.DrawString(If(lb1 = "初一", 陕西下月1_4, lb1), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                        End If

                                    End If
                                End If
                            Else
                                '周末开始
                                If Split(dateArray(d1, D2) & "/", "/")(2) = 号数 Then
                                    G.DrawEllipse(New Pen(Color.Chocolate, 3), 5 + 80 * d1, 37 + 60 * D2, 38, 29) '画圈圈
                                End If
                                If (是否显示节日) Then
                                    If (节日) Is Nothing Then
                                    Else
                                        G.DrawString(If(节日.Length > 3, (节日.Substring(0, 3)), (节日)), New Font("微软雅黑", 9), 阳历节日颜色, 40 + 80 * d1, 38 + 60 * D2) '显示公历星期节日
                                    End If

                                End If
                                If (是否显示节气) Then
                                    If (中气 <> "") Then G.DrawString(中气, New Font("微软雅黑", 10.5), 节气颜色, 45 + 80 * d1, 67 + 60 * D2) '显示节气
                                End If
                                If 年.Text = "1582" And 月.Text = "10" And i1 > 4 Then
                                    公历偏移 = 10
                                End If
                                If i1 < 10 Then
                                    G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 周末颜色, 12 + 80 * d1, 37 + 60 * D2)
                                Else
                                    G.DrawString(i1 + 公历偏移, New Font("微软雅黑", 18, FontStyle.Bold), 周末颜色, 7 + 80 * d1, 37 + 60 * D2)
                                End If
                                '农历
                                If 是否显示农历 = True Then
                                    伏梅 = array(24 + (i1 - 1) * 27)
                                    If Mid(伏梅, 1, 2) = "除夕" Then
                                        G.DrawString("除夕", New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                    Else
                                        If 伏梅 <> "" And 伏梅.Length() < 5 Then
                                            '农历天数放中间
                                            If InStr(1, 伏梅, "(") > 0 And InStr(1, 伏梅, ")") > 0 Then
                                                G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9, FontStyle.Bold), 农历颜色, 80 * d1 + 5, 70 + 60 * D2)
                                            Else
                                                G.DrawString(LTrim(伏梅), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                            End If
                                        Else
                                            G.DrawString(If(lb1 = "初一", 陕西下月1_4, lb1), New Font("微软雅黑", 9), 农历颜色, 10 + 80 * d1, 70 + 60 * D2)
                                        End If

                                    End If
                                End If
                            End If
                            i1 = i1 + 1
                        Else
                            Exit For
                        End If
                    End If
                Next

            Next

            ' After the grid, every detail label reads from day 号数's 27-field record. For example,
            ' 号数 = 3 reads its Julian day from field 18 + 2*27 = 72.
            Dim 特相 As String
            Dim 原始点号节日 As String
            ' 农历特相 is the lunar month text joined with the full field 1, with the last three
            ' characters removed. For example, a 7-character join keeps its first 4 characters.
            ' That shortened key looks up the lunar festival for the detail line.
            Dim 农历特相 As String
            Dim 二次节日 As String
            Dim 二次点号节日 As String
            特相 = array(19 + (号数 - 1) * 27)
            ' A trailing space is added only to non-empty parts, so empty parts leave no extra
            ' gaps when the festival line is joined.
            If 特相 <> "" Then
                特相 = 特相 & " "
            End If
            原始点号节日 = array(0 + (号数 - 1) * 27) & array(1 + (号数 - 1) * 27)
            农历特相 = Strings.Left(原始点号节日, (原始点号节日.Length - 3))
            二次节日 = 获取农历节日(年份, 农历特相)
            二次点号节日 = 获取星期节日(年份, 月份, 号数)
            If 二次节日 <> "" Then
                二次节日 = 二次节日 & " "
            End If
            If 二次点号节日 <> "" Then
                二次点号节日 = 二次点号节日 & " "
            End If

            '特殊节日 也就是点号
            特殊节日 = array(24 + (号数 - 1) * 27)
            ' Field 24 counts as a special day only at 4 or more characters. Shorter values, which
            ' the grid shows as lunar-day replacements, are dropped here.
            If (特殊节日.Length < 4) Then
                特殊节日 = ""
            End If

            '显示年号
            年号 = 中国农历.获取中华年号(年份)
            ' The era-name label shows at most 39 characters plus "....". The full text is kept
            ' for the tooltip.
            If 年号.Length > 40 Then
                年号标签.Text = Mid(年号, 1, 39) & "...."
            Else
                年号标签.Text = 年号
            End If
            ' The label hides when there is no era name. Otherwise the full text goes into a
            ' tooltip broken into lines of 40 characters.
            If 年号标签.Text = "" Then
                年号标签.Visible = False
            Else
                年号标签.Visible = True
                ' Text over 100 characters and text from 81 to 100 are both shown as three lines
                ' (1–40, 41–80, 81 onward), so these two branches give the same result. From 61 to
                ' 80 characters it uses two lines.
                If 年号.Length > 100 Then
                    Dim 年号li1 As String
                    Dim 年号li2 As String
                    Dim 年号li3 As String
                    年号li1 = Mid(年号, 1, 40) & vbCrLf
                    年号li2 = Mid(年号, 41, 40) & vbCrLf
                    年号li3 = Mid(年号, 81, 年号.Length)
                    时辰提示控件.SetToolTip(年号标签, 年号li1 & 年号li2 & 年号li3)
                ElseIf 年号.Length > 80 Then
                    Dim 年号li1 As String
                    Dim 年号li2 As String
                    Dim 年号li3 As String
                    年号li1 = Mid(年号, 1, 40) & vbCrLf
                    年号li2 = Mid(年号, 41, 40) & vbCrLf
                    年号li3 = Mid(年号, 81, 年号.Length)
                    时辰提示控件.SetToolTip(年号标签, 年号li1 & 年号li2 & 年号li3)
                ElseIf 年号.Length > 60 Then
                    Dim 年号li1 As String
                    Dim 年号li2 As String
                    年号li1 = Mid(年号, 1, 40) & vbCrLf
                    年号li2 = Mid(年号, 41, 年号.Length)
                    时辰提示控件.SetToolTip(年号标签, 年号li1 & 年号li2)
                Else
                    时辰提示控件.SetToolTip(年号标签, 年号)
                End If
            End If

            节日号 = 二次节日 & 二次点号节日 & 获取公历节日(年份, 月份, 号数) & " " & 特殊节日
            节日号字节数 = System.Text.Encoding.Default.GetByteCount(节日号)
            ' Length is measured in bytes of the system default encoding. Under a double-byte code
            ' page each Chinese character counts as two. Above 50 bytes the label moves left to x
            ' = 8, and above 60 bytes it is cut to 28 characters plus " · · ·".
            If 节日号字节数 > 50 Then
                节日标签.Location = New Point(8, 76)
                If 节日号字节数 > 60 Then
                    节日标签.Text = Mid(节日号, 1, 28) & " · · ·"
                Else
                    节日标签.Text = 节日号
                End If
            Else
                节日标签.Location = New Point(94, 76)
                节日标签.Text = 节日号
            End If

            '有节日时显示，没有时隐藏
            If 节日标签.Text.Length < 3 Then
                节日标签.Visible = False
            Else
                节日标签.Visible = True
                ' The label hides when its text is under 3 characters; with every part empty the
                ' text is just " ". The tooltip wraps long text at 40 characters per line, or at
                ' 30 characters when the length is 41 to 60.
                If 节日号.Length > 100 Then
                    Dim 节日来自1 As String
                    Dim 节日来自2 As String
                    Dim 节日来自3 As String
                    节日来自1 = Mid(节日号, 1, 40) & vbCrLf
                    节日来自2 = Mid(节日号, 41, 40) & vbCrLf
                    节日来自3 = Mid(节日号, 81, 节日号.Length)
                    时辰提示控件.SetToolTip(节日标签, 节日来自1 & 节日来自2 & 节日来自3)
                ElseIf 节日号.Length > 80 Then
                    Dim 节日来自1 As String
                    Dim 节日来自2 As String
                    Dim 节日来自3 As String
                    节日来自1 = Mid(节日号, 1, 40) & vbCrLf
                    节日来自2 = Mid(节日号, 41, 40) & vbCrLf
                    节日来自3 = Mid(节日号, 81, 节日号.Length)
                    时辰提示控件.SetToolTip(节日标签, 节日来自1 & 节日来自2 & 节日来自3)
                ElseIf 节日号.Length > 60 Then
                    Dim 节日来自1 As String
                    Dim 节日来自2 As String
                    节日来自1 = Mid(节日号, 1, 40) & vbCrLf
                    节日来自2 = Mid(节日号, 41, 节日号.Length)
                    时辰提示控件.SetToolTip(节日标签, 节日来自1 & 节日来自2)
                ElseIf 节日号.Length > 40 Then
                    Dim 节日来自1 As String
                    Dim 节日来自2 As String
                    节日来自1 = Mid(节日号, 1, 30) & vbCrLf
                    节日来自2 = Mid(节日号, 31, 节日号.Length)
                    时辰提示控件.SetToolTip(节日标签, 节日来自1 & 节日来自2)
                Else
                    时辰提示控件.SetToolTip(节日标签, 节日号)
                End If
            End If

            ' The selected day's label uses the same October 1582 rule as the grid. For example,
            ' 号数 = 5 is shown as "15 日".
            Dim G格高利公历偏移 As Integer
            If 年.Text = "1582" And 月.Text = "10" And 号数 > 4 Then
                G格高利公历偏移 = 10
            Else
                G格高利公历偏移 = 0
            End If
            号数标签.Text = 号数 + G格高利公历偏移 & " 日"
            星期标签.Text = array(22 + (号数 - 1) * 27) & "    " & array(23 + (号数 - 1) * 27)
            农历标签.Text = "农历" & array(0 + (号数 - 1) * 27) & array(1 + (号数 - 1) * 27)
            中元标签.Text = array(25 + (号数 - 1) * 27)
            回历标签.Text = "回历" & array(20 + (号数 - 1) * 27)
            属相标签.Text = array(2 + (号数 - 1) * 27) & "  " & array(3 + (号数 - 1) * 27) & "  " & array(4 + (号数 - 1) * 27)
            儒略日标签.Text = "儒略日数" & array(18 + (号数 - 1) * 27)
            十二建标签.Text = "十二建(" & array(26 + (号数 - 1) * 27) & "日)"
            ' Field 26 plus "日" names one of the twelve 建除 days. Each matching case shows the
            ' class text of the same name as the tooltip. Any other value leaves the previous
            ' tooltip in place.
            Select Case array(26 + (号数 - 1) * 27) & "日"
                Case "建日"
                    时辰提示控件.SetToolTip(十二建标签, 建日)
                Case "除日"
                    时辰提示控件.SetToolTip(十二建标签, 除日)
                Case "满日"
                    时辰提示控件.SetToolTip(十二建标签, 满日)
                Case "平日"
                    时辰提示控件.SetToolTip(十二建标签, 平日)
                Case "定日"
                    时辰提示控件.SetToolTip(十二建标签, 定日)
                Case "执日"
                    时辰提示控件.SetToolTip(十二建标签, 执日)
                Case "破日"
                    时辰提示控件.SetToolTip(十二建标签, 破日)
                Case "危日"
                    时辰提示控件.SetToolTip(十二建标签, 危日)
                Case "成日"
                    时辰提示控件.SetToolTip(十二建标签, 成日)
                Case "收日"
                    时辰提示控件.SetToolTip(十二建标签, 收日)
                Case "开日"
                    时辰提示控件.SetToolTip(十二建标签, 开日)
                Case "闭日"
                    时辰提示控件.SetToolTip(十二建标签, 闭日)
            End Select
            日月信息标签.Text = array(21 + (号数 - 1) * 27)

            ' Fields 5 to 16 hold the twelve 时辰 values. Field 5 is also shown here as the starting
            ' one.
            Label6.Text = "   起时 :  " & array(5 + (号数 - 1) * 27)
            时辰框.Items.Clear()
            ' Each list item joins a 时辰段 prefix with field 5+n of the selected day. The n = 0
            ' branch gives the same field as the general formula.
            For n As Integer = 0 To 11 Step 1
                If n = 0 Then
                    Me.时辰框.Items.Add(时辰段(n) & array(5 + (号数 - 1) * 27))
                Else
                    Me.时辰框.Items.Add(时辰段(n) & array(5 + n + (号数 - 1) * 27))
                End If
            Next
            ' 太阳时日期 is rebuilt as a date only (time dropped) from 年份, the 月 box and 号数. For years
            ' up to 100 it is left unchanged.
            If 年份 > 100 Then
                Me.太阳时日期 = CDate(Format(CDate(年份 & "-" & 月.Text & "-" & 号数), "yyyy-MM-dd"))
            End If
        Catch ex As Exception

        Finally
            ' Any exception inside the Try, such as a bad INI value or a missing field, ends the
            ' paint silently. These four local objects are still disposed here, and the shared
            ' text brushes stay alive for the next paint.
            If 提示画笔 IsNot Nothing Then 提示画笔.Dispose()
            If 白画笔 IsNot Nothing Then 白画笔.Dispose()
            If 底色1 IsNot Nothing Then 底色1.Dispose()
            If 底色2 IsNot Nothing Then 底色2.Dispose()
        End Try
    End Sub


#End Region

End Class
