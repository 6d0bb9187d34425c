' Stand-in for SharpSxwnl, the outside astronomy/calendar library (寿星万年历) that no package registry serves.
' This file: the Chinese calendar on the astronomy of 天文.vb — Lunar (month sheet, year sheet, solar-term info),
' OB (one day), JieQiInfo, CalcJieQiType and LunarInfoListT, with the members the program calls. The lunar
' calendar follows the usual rule (GB/T 33661): Beijing time (UTC+8); a month starts on the day of the new moon;
' 冬至 lies in the 11th month; when 13 months run from one 11th month to the next, the first of them without a
' 中气 is the leap month.
Imports System.Collections.Generic
Imports System.Text

Namespace SharpSxwnl

    Public Class LunarInfoListT(Of T)
        Inherits List(Of T)
        ''' <summary>Rise/set times of one day, local "HH:mm:ss" ("" when the event does not happen that day):
        ''' s sunrise, j sunset, z solar transit, c civil dawn, h鼎 civil dusk, sj sunrise to sunset,
        ''' ch dawn to dusk, Ms/Mj/Mz moonrise, moonset, lunar transit.</summary>
        Public s, j, z, c, h鼎, ch, sj, Ms, Mj, Mz As String
    End Class

    Public Enum CalcJieQiType
        准农历法
        农历日期变化时刻也计算节气
    End Enum

    Public Class JieQiInfo
        Public Name As String = ""
        Public YueJian As String = ""
        ''' <summary>True for a 节 (odd multiple of 15°), False for a 中气.</summary>
        Public JieOrQi As Boolean
        ''' <summary>Beijing time of the term, "yyyy-MM-dd HH:mm:ss".</summary>
        Public Time As String = ""
        ''' <summary>" yyyy-MM-dd HH:mm:ss" in the time the calendars of the day used (Beijing local mean time before 1929).</summary>
        Public HistoricalTime As String = ""
        Public DifferentTime As Boolean
        Public DayDifference As Integer
    End Class

    ''' <summary>One day.</summary>
    Public Class OB
        Public y, m, d As Integer
        ''' <summary>Day number from J2000 (0 = 2000-01-01), the day's noon.</summary>
        Public d0 As Double
        ''' <summary>Marks of the day: 除夕, the first day of each nine after 冬至 "(一九)"…, "(初伏)" "(中伏)" "(末伏)".</summary>
        Public A As String = ""
        Public ThisJieQi, PreviousJieQi, NextJieQi As JieQiInfo
        ''' <summary>Lunar year (the year of its 正月初一), month 1-12, day 1-30, leap flag, month length.</summary>
        Public 农历年, 农历月, 农历日, 月大小 As Integer
        Public 闰月 As Boolean
        ''' <summary>e.g. "闰四月", "腊月"; "初一" … "三十".</summary>
        Public 月名, 日名 As String
        ''' <summary>Solar term that falls on this day, "" if none.</summary>
        Public 节气 As String = ""
        ''' <summary>Count of 节 months (寅月 starts at 立春) since an epoch: month 干支 = (节令序 + 14) mod 60.</summary>
        Public 节令序 As Integer
        ''' <summary>干支 of the day, 0 = 甲子 … 59 = 癸亥.</summary>
        Public 日干支 As Integer
        ''' <summary>Principal moon phase of the day with its Beijing time, e.g. "望 20:30:12", "" if none.</summary>
        Public 月相 As String = ""
    End Class

    Public Class Lunar

        Public lun As New LunarInfoListT(Of OB)
        ''' <summary>Days of the month last filled by yueLiHTML.</summary>
        Public dn As Integer

        ''' <summary>Fills lun with the days of month Bm of year By (and dn with their count).</summary>
        Public Sub yueLiHTML(By As Integer, Bm As Integer, curJD As Double)
            lun.Clear()
            dn = JD.月天数(By, Bm)
            For i As Integer = 1 To dn
                lun.Add(日信息(By, Bm, If(By = 1582 AndAlso Bm = 10 AndAlso i > 4, i + 10, i)))
            Next
        End Sub

        ''' <summary>The lunar months (first day, size) of the year that runs from the 冬月 of y − 1.</summary>
        Public Function nianLiHTML(y As Double) As String
            Dim w As 农历推算.月窗 = 农历推算.取窗(农历推算.冬至序(CInt(Math.Floor(y)) - 1))
            Dim sb As New StringBuilder("农历月份（初一）：" & vbCrLf)
            For i As Integer = 0 To w.数 - 1
                Dim yy, mm, dd As Integer
                JD.儒略日转日期(w.起(i) + 2451545, yy, mm, dd)
                sb.Append(农历推算.月名(w.号(i), w.闰(i)) & If(w.起(i + 1) - w.起(i) = 30, "大 ", "小 ") & JD.日期文本(yy, mm, dd))
                sb.Append(If(i Mod 3 = 2 OrElse i = w.数 - 1, vbCrLf, "    "))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The 24 solar terms (Beijing time) from the 冬至 of y − 1.</summary>
        Public Function nianLi2HTML(y As Double) As String
            Dim 冬至 As Double = 天文.节气时刻(270, 农历推算.冬至估计(农历推算.冬至序(CInt(Math.Floor(y)) - 1)))
            Dim sb As New StringBuilder("节气时刻（北京时间）：" & vbCrLf)
            For i As Integer = 0 To 23
                Dim t As Double = 天文.节气时刻((270 + 15 * i) Mod 360, 冬至 + i * 回归年 / 24)
                sb.Append(农历推算.节气名((18 + i) Mod 24) & " " & JD.时间文本(农历推算.北京时(t)))
                sb.Append(If(i Mod 2 = 1, vbCrLf, "    "))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Fills ob.ThisJieQi (the last term on or before the date ob.y-ob.m-ob.d), PreviousJieQi and NextJieQi.</summary>
        Public Function CalcJieQiInfo(ob As OB, t As CalcJieQiType) As Boolean
            Dim d As Integer = JD.儒略日数(ob.y, ob.m, ob.d) - 2451545
            ob.d0 = d
            Dim 日末 As Double = 农历推算.北京日界(d + 1)
            Dim λ As Double = 天文.太阳视黄经(日末) / 天文.度
            Dim n As Integer = CInt(Math.Floor(λ / 15))
            Dim 本 As Double = 天文.节气时刻(n * 15, 日末 - (λ - n * 15) / 360 * 回归年)
            ob.ThisJieQi = 节气信息(n, 本)
            ob.PreviousJieQi = 节气信息(n - 1, 本 - 回归年 / 24)
            ob.NextJieQi = 节气信息(n + 1, 本 + 回归年 / 24)
            Return True
        End Function

        Private Function 节气信息(n As Integer, 估计 As Double) As JieQiInfo
            n = (n + 24) Mod 24
            Dim t As Double = 天文.节气时刻(n * 15, 估计)
            Dim 北京 As Double = 农历推算.北京时(t), 历用 As Double = 农历推算.历时(t)
            Dim info As New JieQiInfo With {.Name = 农历推算.节气名(n), .JieOrQi = (n Mod 2 = 1)}
            info.YueJian = "建" & 农历推算.地支((((n * 15 + 45) Mod 360) \ 30 + 2) Mod 12)
            info.Time = JD.时间文本(北京)
            info.HistoricalTime = " " & JD.时间文本(历用)
            info.DayDifference = CInt(Math.Floor(历用 + 0.5) - Math.Floor(北京 + 0.5))
            info.DifferentTime = info.DayDifference <> 0
            Return info
        End Function

        ''' <summary>One day of the calendar (y-m-d a real calendar date).</summary>
        Public Shared Function 日信息(y As Integer, m As Integer, d As Integer) As OB
            Dim ob As New OB With {.y = y, .m = m, .d = d}
            Dim n As Integer = JD.儒略日数(y, m, d) - 2451545
            ob.d0 = n
            农历推算.填农历(ob, n)
            Return ob
        End Function

    End Class

    Friend Module 农历推算

        Friend ReadOnly 节气名 As String() = {"春分", "清明", "谷雨", "立夏", "小满", "芒种", "夏至", "小暑", "大暑", "立秋", "处暑", "白露",
            "秋分", "寒露", "霜降", "立冬", "小雪", "大雪", "冬至", "小寒", "大寒", "立春", "雨水", "惊蛰"}
        Friend ReadOnly 地支 As String() = {"子", "丑", "寅", "卯", "辰", "巳", "午", "未", "申", "酉", "戌", "亥"}
        Private ReadOnly 数字 As String() = {"", "一", "二", "三", "四", "五", "六", "七", "八", "九", "十"}

        ''' <summary>Months from the 11th month that holds the 冬至 of window n to the next 11th month.</summary>
        Friend Class 月窗
            Public 数 As Integer
            ''' <summary>First days (J2000 day numbers) of months 0 … 数 (the last is the next 11th month).</summary>
            Public 起 As Integer()
            Public 号 As Integer()
            Public 闰 As Boolean()
            Public 年 As Integer()
            Public 朔 As Double()
            Public 冬至日, 下冬至日 As Integer
            Public 序, 正月 As Integer
        End Class

        Private ReadOnly 窗表 As New Dictionary(Of Integer, 月窗)

        ''' <summary>Beijing time, UTC+8 (days from J2000), of a TT instant.</summary>
        Friend Function 北京时(t As Double) As Double
            Return t - 天文.ΔT(t) + 8 / 24.0
        End Function

        ' Until 1929 the calendars were reckoned in Beijing local mean time (116°25′ E, UTC+7:45:40).
        Private ReadOnly 标准时起 As Double = JD.儒略日数(1929, 1, 1) - 2451545 - 0.5
        Private Const 地方时差 As Double = (8 - 116.41667 / 15) / 24

        ''' <summary>The time the calendar of the day was reckoned in (days from J2000), of a TT instant.</summary>
        Friend Function 历时(t As Double) As Double
            Dim b As Double = 北京时(t)
            Return If(b < 标准时起, b - 地方时差, b)
        End Function

        ''' <summary>Calendar day number of a TT instant.</summary>
        Friend Function 北京日(t As Double) As Integer
            Return CInt(Math.Floor(历时(t) + 0.5))
        End Function

        ''' <summary>TT instant at which calendar day n begins.</summary>
        Friend Function 北京日界(n As Integer) As Double
            Dim u As Double = n - 0.5 - 8 / 24.0
            If n - 0.5 < 标准时起 Then u += 地方时差
            Return u + 天文.ΔT(u)
        End Function

        ''' <summary>Rough instant of the n-th 冬至 (n = 0 is the one of December 2000).</summary>
        Friend Function 冬至估计(n As Integer) As Double
            Return 355.3 + n * 回归年
        End Function

        ''' <summary>Number of the 冬至 that falls near the end of year y.</summary>
        Friend Function 冬至序(y As Integer) As Integer
            Return y - 2000
        End Function

        Friend Function 月名(号 As Integer, 闰 As Boolean) As String
            Dim s As String = If(号 = 1, "正", If(号 = 11, "冬", If(号 = 12, "腊", 数字(号)))) & "月"
            Return If(闰, "闰" & s, s)
        End Function

        Friend Function 日名(d As Integer) As String
            If d = 10 Then Return "初十"
            If d = 20 Then Return "二十"
            If d = 30 Then Return "三十"
            Return {"初", "十", "廿"}((d - 1) \ 10) & 数字((d - 1) Mod 10 + 1)
        End Function

        Private Function 朔日(k As Integer) As Integer
            Return 北京日(天文.朔时刻(k))
        End Function

        ''' <summary>Number k of the new moon that begins the month holding Beijing day n.</summary>
        Private Function 月首朔(n As Integer) As Integer
            Dim k As Integer = CInt(Math.Floor((n - 5.1) / 朔望月))
            While 朔日(k + 1) <= n : k += 1 : End While
            While 朔日(k) > n : k -= 1 : End While
            Return k
        End Function

        Friend Function 取窗(n As Integer) As 月窗
            SyncLock 窗表
                Dim w As 月窗 = Nothing
                If 窗表.TryGetValue(n, w) Then Return w
                w = New 月窗 With {.序 = n}
                Dim 冬至0 As Double = 天文.节气时刻(270, 冬至估计(n))
                Dim 冬至1 As Double = 天文.节气时刻(270, 冬至0 + 回归年)
                w.冬至日 = 北京日(冬至0) : w.下冬至日 = 北京日(冬至1)
                Dim k0 As Integer = 月首朔(w.冬至日), k1 As Integer = 月首朔(w.下冬至日)
                w.数 = k1 - k0
                ReDim w.起(w.数), w.号(w.数), w.闰(w.数), w.年(w.数), w.朔(w.数)
                For i As Integer = 0 To w.数
                    w.朔(i) = 天文.朔时刻(k0 + i)
                    w.起(i) = 北京日(w.朔(i))
                Next
                Dim 闰序 As Integer = -1
                If w.数 = 13 Then
                    ' 中气 days from this 冬至 (270°) up to the next one, 30° apart.
                    Dim 中气日(12) As Integer
                    For j As Integer = 0 To 12
                        中气日(j) = 北京日(天文.节气时刻((270 + 30 * j) Mod 360, 冬至0 + j * 回归年 / 12))
                    Next
                    For i As Integer = 1 To 12
                        Dim 有 As Boolean = False
                        For Each q As Integer In 中气日
                            If q >= w.起(i) AndAlso q < w.起(i + 1) Then 有 = True
                        Next
                        If Not 有 Then 闰序 = i : Exit For
                    Next
                End If
                w.号(0) = 11
                Dim 正月 As Integer = -1
                For i As Integer = 1 To w.数 - 1
                    If i = 闰序 Then
                        w.号(i) = w.号(i - 1) : w.闰(i) = True
                    Else
                        w.号(i) = w.号(i - 1) Mod 12 + 1
                        If w.号(i) = 1 AndAlso 正月 < 0 Then 正月 = i
                    End If
                Next
                w.正月 = 正月
                Dim y1, m1, d1 As Integer
                JD.儒略日转日期(w.起(正月) + 2451545, y1, m1, d1)
                For i As Integer = 0 To w.数 - 1
                    w.年(i) = If(i < 正月, y1 - 1, y1)
                Next
                窗表(n) = w
                Return w
            End SyncLock
        End Function

        ''' <summary>Window that holds Beijing day n, and the month index in it.</summary>
        Friend Function 找月(n As Integer, ByRef i As Integer) As 月窗
            Dim 序 As Integer = CInt(Math.Floor((n - 340) / 回归年))
            Dim w As 月窗 = 取窗(序)
            While n < w.起(0) : 序 -= 1 : w = 取窗(序) : End While
            While n >= w.起(w.数) : 序 += 1 : w = 取窗(序) : End While
            i = 0
            While n >= w.起(i + 1) : i += 1 : End While
            Return w
        End Function

        Private Function 天干支(n As Integer) As Integer
            Return ((n + 2451594) Mod 60 + 60) Mod 60
        End Function

        ''' <summary>Sun's apparent longitude (degrees) counted on without wrapping, at TT instant t.</summary>
        Private Function 连续黄经(t As Double) As Double
            Dim 平 As Double = 280.46646 + 0.98564736 * t
            Dim λ As Double = 天文.太阳视黄经(t) / 天文.度
            Return 平 + ((λ - 平) Mod 360 + 540) Mod 360 - 180
        End Function

        Friend Sub 填农历(ob As OB, n As Integer)
            Dim i As Integer
            Dim w As 月窗 = 找月(n, i)
            ob.农历年 = w.年(i) : ob.农历月 = w.号(i) : ob.闰月 = w.闰(i)
            ob.农历日 = n - w.起(i) + 1
            ob.月大小 = w.起(i + 1) - w.起(i)
            ob.月名 = 月名(ob.农历月, ob.闰月)
            ob.日名 = 日名(ob.农历日)
            ob.日干支 = 天干支(n)

            Dim 日初 As Double = 北京日界(n), 日末 As Double = 北京日界(n + 1)
            Dim λ0 As Double = 连续黄经(日初), λ1 As Double = 连续黄经(日末)
            If Math.Floor(λ1 / 15) <> Math.Floor(λ0 / 15) Then
                ob.节气 = 节气名(CInt(((Math.Floor(λ1 / 15) Mod 24) + 24) Mod 24))
            End If
            ob.节令序 = CInt(Math.Floor((λ1 - 315) / 30))

            ' Moon phase of the day: the new moon from the month table, the others by elongation.
            If ob.农历日 = 1 Then
                ob.月相 = "朔 " & JD.时间文本(历时(w.朔(i))).Substring(11)
            Else
                Dim e0 As Double = 天文.月日距角(日初) / 天文.度, e1 As Double = 天文.月日距角(日末) / 天文.度
                If e1 < e0 Then e1 += 360
                For q As Integer = 1 To 3
                    If e0 < q * 90 AndAlso e1 >= q * 90 Then
                        Dim t As Double = 天文.月相时刻(q * 90, 日初 + (q * 90 - e0) / 360 * 朔望月)
                        ob.月相 = {"", "上弦", "望", "下弦"}(q) & " " & JD.时间文本(历时(t)).Substring(11)
                    End If
                Next
            End If

            ' Marks: 除夕, the nines after 冬至, the three 伏 (庚 days after 夏至 and 立秋).
            If i + 1 = w.正月 AndAlso ob.农历日 = ob.月大小 Then
                ob.A = "除夕"
                Return
            End If
            Dim 冬至日 As Integer = If(n >= w.冬至日, w.冬至日, 取窗(w.序 - 1).冬至日)
            Dim 九 As Integer = n - 冬至日
            If 九 Mod 9 = 0 AndAlso 九 \ 9 < 9 Then
                ob.A = "(" & 数字(九 \ 9 + 1) & "九)"
                Return
            End If
            Dim 季 As Double = (λ1 Mod 360 + 360) Mod 360
            If ob.日干支 Mod 10 = 6 AndAlso 季 > 100 AndAlso 季 < 150 Then
                Dim 估 As Double = n - 60
                Dim 夏至日 As Integer = 北京日(天文.节气时刻(90, 估))
                Dim 立秋日 As Integer = 北京日(天文.节气时刻(135, 估 + 46))
                Dim 第 As Integer = 0
                For x As Integer = 夏至日 To n
                    If 天干支(x) Mod 10 = 6 Then 第 += 1
                Next
                If 第 = 3 Then ob.A = "(初伏)"
                If 第 = 4 Then ob.A = "(中伏)"
                If n >= 立秋日 AndAlso n - 立秋日 < 10 Then ob.A = "(末伏)"
            End If
        End Sub

    End Module

End Namespace
