' Fetches a city's live weather and three-day forecast from two web pages and parses them by
' splitting on fixed text markers. The parsed results are stored in 主窗口 fields, written to two INI
' keys and shown in 万年历窗口 labels and tooltips. The live-weather URL is field 6 of the
' pipe-separated city string in the INI. The forecast URL is built from that same URL. Any parse
' step that does not find its marker throws, which sends control to the Catch.
Imports System.Net
Imports System.Text
Imports System.Globalization
Imports Clock.程序

Partial Public Class 主窗口
    Inherits Form


    ''' <summary>
    ''' Field 6 of the city string is the live-weather URL, and the forecast URL is that URL with
    ''' "1d/" replaced by "/". Both pages must download and parse before either INI key is written.
    ''' </summary>
    Public Sub 获取天气信息()
        '更新天气信息
        ' Any download or parse error lands in Catch. There the flag is cleared and only the city
        ' and wind labels change, so the saved weather keys keep their last good values.
        Try
            城市信息 = 读INI("系统配置", "天气地址信息", "", 配置文件路径)
            天气地址 = Split(城市信息, "|")(6)
            三天气地址 = 天气地址.Replace("1d/", "/")
            '以下是获得天气实况天气分信息、最近几天天气信息
            Dim oWebRequest = New WebClient  '实时天气
            Dim bySource As Byte()

            Dim sSource1 As String
            ' Each WebClient is disposed right after its one blocking download. The page bytes are
            ' then decoded as UTF-8.
            bySource = oWebRequest.DownloadData(天气地址)  '获取当前时间温度信息
            oWebRequest.Dispose()
            sSource1 = Encoding.UTF8.GetString(bySource)

            ' The second download fetches the forecast page, which feeds every step from the
            ' "hidden_title" split onward.
            Dim oWebRequest3 = New WebClient  '预报天气
            Dim bySource3 As Byte()
            Dim sSource3 As String
            bySource3 = oWebRequest3.DownloadData(三天气地址)  '获取最近几天天气信息
            oWebRequest3.Dispose()
            sSource3 = Encoding.UTF8.GetString(bySource3)

            '以下是获得当前实况天气信息
            Dim TQ1S As String() '实况天气信息
            Dim TQ1SDec As Date  '用于获得实况天气时间
            ' Only the text between the "var observe24h_data = " marker and the first "}" is kept.
            ' If the marker is missing, index 1 throws.
            TQ1S = Split(sSource1, "var observe24h_data = ")
            Dim TQ1ss24h As String
            TQ1ss24h = Split(TQ1S(1), "}")(0)
            ' The first field, split on a quote-comma, holds a 12-character yyyyMMddHHmm stamp
            ' starting at character 15. ParseExact throws if those characters do not match that
            ' pattern.
            Dim TQ1Dates As String = Mid(Split(TQ1ss24h, """,")(0), 15, 12)
            TQ1SDec = DateTime.ParseExact(TQ1Dates, "yyyyMMddHHmm", CultureInfo.InvariantCulture)  '实况天气时间
            实况时间 = TQ1SDec.ToString("H:mm")
            温度 = Mid(Split(TQ1ss24h, """,")(3), 9, Split(TQ1ss24h, ",""")(3).Length) & "℃"  '实况天气温度
            风向 = Mid(Split(TQ1ss24h, """,")(5), 9, Split(TQ1ss24h, ",""")(5).Length)   '实况风向
            风速 = Mid(Split(TQ1ss24h, """,")(6), 9, Split(TQ1ss24h, ",""")(6).Length)  '实况风速
            降水 = Mid(Split(TQ1ss24h, """,")(7), 9, Split(TQ1ss24h, ",""")(7).Length)   '实况降水情况
            湿度 = Mid(Split(TQ1ss24h, """,")(8), 9, Split(TQ1ss24h, ",""")(8).Length) & "%"  '实况湿度
            '以上是获得当前实况天气信息

            Dim TQ7ds1S As String() '预报天气信息
            Dim TQ7ds1 As String
            ' The forecast text is split on "hidden_title", and piece 1 is the source for every
            ' forecast value below.
            TQ7ds1S = Split(sSource3.ToString, "hidden_title")
            TQ7ds1 = TQ7ds1S(1)
            Dim i As Integer
            ' The loop finds the first "/" at position i and keeps i-5 characters starting at
            ' character 10. For example, a "/" at i=20 keeps characters 10 to 24. DoEvents runs
            ' once for each character scanned.
            For i = 1 To TQ7ds1.Length
                If Mid(TQ7ds1, i, 1) = "/" Then
                    TQ7ds1 = Mid(TQ7ds1, 10, i - 5)
                    Exit For
                End If
                Application.DoEvents()
            Next
            ' The clipped title is split on two spaces. Piece 1 becomes 天气, and piece 2 is read
            ' below as the "high/low°" temperature text.
            TQ1S = Split(TQ7ds1, "  ")
            天气 = TQ1S(1)
            Dim 城市天气 As String = Split(城市信息, "|")(1) & ">" & Split(城市信息, "|")(2) & "  " & 天气
            ' City plus weather text longer than 13 characters is cut to 13 characters and "...."
            ' is added.
            If 城市天气.Length > 13 Then
                万年历窗口.城市标签.Text = Mid(城市天气, 1, 13) & "...."
            Else
                万年历窗口.城市标签.Text = 城市天气
            End If
            万年历窗口.风力标签.Text = 风向 & 风速 & "级  湿度 " & 湿度

            Dim TQtj_Dec As String '主窗口显示在时辰显示label上的信息，当天的天气
            Dim Tq24hfx() As String  '实况天气信息
            Dim Uvindex As String
            ' The UV value is the first <span> text between "洗车指数" and "紫外线指数". If the regex does
            ' not match, it is an empty string.
            Tq24hfx = Split(sSource1.ToString, "洗车指数")

            Uvindex = System.Text.RegularExpressions.Regex.Match(Split(Tq24hfx(1), "紫外线指数")(0), "<span>(?<text>[^<]+)</span>").Groups(1).Value
            紫外线 = Uvindex

            Dim TQ7ds1Ay() As String
            ReDim TQ7ds1Ay(1)

            Dim Tq3zsddg() As String
            ReDim Tq3zsddg(1)
            Dim Tq3zsday() As String
            ReDim Tq3zsday(1)

            Dim Tq3fxdg() As String
            ReDim Tq3fxdg(1)
            Dim Tq3fxay() As String
            ReDim Tq3fxay(1)
            Dim Tq3tqbh() As String  '取出天气图片
            ReDim Tq3tqbh(1)

            ' Splitting on the big-tag end marker gives pieces 0–5, two for each day in order:
            ' today, tomorrow, the day after.
            TQ7ds1Ay(0) = Split(TQ7ds1S(1), """></big>")(0)
            TQ7ds1Ay(1) = Split(TQ7ds1S(1), """></big>")(1)

            Tq3zsddg(0) = Split(TQ7ds1S(1), """></big>")(2)
            Tq3zsddg(1) = Split(TQ7ds1S(1), """></big>")(3)

            Tq3fxdg(0) = Split(TQ7ds1S(1), """></big>")(4)
            Tq3fxdg(1) = Split(TQ7ds1S(1), """></big>")(5)

            ' Each image name is the last three characters of a piece plus ".png". For today's
            ' first image only, a piece ending in "g40" is replaced by piece 1's code.
            Tq3tqbh(0) = If(TQ7ds1Ay(0).Substring(Len(TQ7ds1Ay(0)) - 3, 3) = "g40", TQ7ds1Ay(1).Substring(Len(TQ7ds1Ay(1)) - 3, 3), TQ7ds1Ay(0).Substring(Len(TQ7ds1Ay(0)) - 3, 3)) & ".png"
            Tq3tqbh(1) = TQ7ds1Ay(1).Substring(Len(TQ7ds1Ay(1)) - 3, 3) & ".png"

            Tq3zsday(0) = Tq3zsddg(0).Substring(Len(Tq3zsddg(0)) - 3, 3) & ".png"
            Tq3zsday(1) = Tq3zsddg(1).Substring(Len(Tq3zsddg(1)) - 3, 3) & ".png"

            Tq3fxay(0) = Tq3fxdg(0).Substring(Len(Tq3fxdg(0)) - 3, 3) & ".png"
            Tq3fxay(1) = Tq3fxdg(1).Substring(Len(Tq3fxdg(1)) - 3, 3) & ".png"

            Dim TqX As String  '后天气温
            Dim TqS As String  '明天气温
            Dim TqD As String  '当天气温

            Dim TqTQD As String  '当天气温
            Dim TqTqX As String   '后天气温
            Dim TqTqS As String   '明天气温

            '接下来是天气预报

            TQtj_Dec = Split(TQ7ds1S(1), "日（")(1)
            Dim TQht_Dec As String
            Dim TQmt_Dec As String
            TQmt_Dec = Split(TQ7ds1S(1), "日（")(2)
            TQht_Dec = Split(TQ7ds1S(1), "日（")(3)

            TqD = System.Text.RegularExpressions.Regex.Match(TQtj_Dec, "<span>(?<text>[^<]+)</span>").Groups(1).Value
            TqTQD = System.Text.RegularExpressions.Regex.Match(TQtj_Dec, "<i>(?<text>[^<]+)</i>").Groups(1).Value

            TqS = System.Text.RegularExpressions.Regex.Match(TQmt_Dec, "<span>(?<text>[^<]+)</span>").Groups(1).Value
            TqTqS = System.Text.RegularExpressions.Regex.Match(TQmt_Dec, "<i>(?<text>[^<]+)</i>").Groups(1).Value

            TqX = System.Text.RegularExpressions.Regex.Match(TQht_Dec, "<span>(?<text>[^<]+)</span>").Groups(1).Value
            TqTqX = System.Text.RegularExpressions.Regex.Match(TQht_Dec, "<i>(?<text>[^<]+)</i>").Groups(1).Value

            '今天、最高气温/最低气温, 明天、最高气温/最低气温
            Dim Td_T As Integer = TQ1S(2).IndexOf("/")
            Dim Td_S As Integer = TQ1S(2).IndexOf("°")
            Dim Tq1zgqw As Integer = CInt(Mid(TQ1S(2), 1, Td_T))
            Dim Tq1zdqw As Integer = CInt(Mid(TQ1S(2), Td_T + 2, Td_S - Td_T - 1))
            Dim Tdegree1 As String
            If Tq1zgqw > Tq1zdqw Then
                Tdegree1 = Tq1zdqw & "℃/" & Tq1zgqw & "℃"
            Else
                Tdegree1 = Tq1zgqw & "℃/" & Tq1zdqw & "℃"
            End If
            ' The day's <i> text comes first, then the <span> text. "℃" is added only if that text
            ' does not already end in it.
            Dim Tdegree2 As String = TqTqS & "/" & If(Microsoft.VisualBasic.Right(TqS, 1).ToLower() = "℃", TqS, TqS & "℃")  '第2天最高/最低温度
            Dim Tdegree3 As String = TqTqX & "/" & If(Microsoft.VisualBasic.Right(TqX, 1).ToLower() = "℃", TqX, TqX & "℃")  '第3天最高/最低温度
            今天气温 = Tdegree1  '今天气温
            明天气温 = Tdegree2  '明天气温
            后天气温 = Tdegree3   '后天气温

            Dim ZstqFx() As String  '取出风向
            Dim ZstqFxx() As String  '取出转向后的风向
            Dim Zsday() As String  '取出风力
            Dim TQ7ds1cj As String
            ReDim ZstqFx(2)
            ReDim ZstqFxx(2)
            ReDim Zsday(2)
            ' Within each day block, "ss=" pieces 5 and 6 hold the first and second wind-direction
            ' spans.
            TQ7ds1cj = Split(TQ7ds1S(1), "日（")(1)
            ZstqFx(0) = Split(TQ7ds1cj, "ss=")(5)
            ZstqFxx(0) = Split(TQ7ds1cj, "ss=")(6)
            TQ7ds1cj = Split(TQ7ds1S(1), "日（")(2)
            ZstqFx(1) = Split(TQ7ds1cj, "ss=")(5)
            ZstqFxx(1) = Split(TQ7ds1cj, "ss=")(6)
            TQ7ds1cj = Split(TQ7ds1S(1), "日（")(3)
            ZstqFx(2) = Split(TQ7ds1cj, "ss=")(5)
            ZstqFxx(2) = Split(TQ7ds1cj, "ss=")(6)

            ' Wind force is in the third "</p>" piece of each day block, and "ss=" piece 2 holds
            ' the <p title> weather text.
            Zsday(0) = Split(TQtj_Dec, "</p>")(2)
            Zsday(1) = Split(TQmt_Dec, "</p>")(2)
            Zsday(2) = Split(TQht_Dec, "</p>")(2)
            Dim TQ7ds1index2 As String = Split(TQtj_Dec, "ss=")(2)
            Dim TQ7ds1index3 As String = Split(TQmt_Dec, "ss=")(2)
            Dim TQ7ds1index4 As String = Split(TQht_Dec, "ss=")(2)
            今天天气 = System.Text.RegularExpressions.Regex.Match(TQ7ds1index2, "<p title=""(?<text>[^<]+)"" cla").Groups(1).Value
            明天天气 = System.Text.RegularExpressions.Regex.Match(TQ7ds1index3, "<p title=""(?<text>[^<]+)"" cla").Groups(1).Value
            后天天气 = System.Text.RegularExpressions.Regex.Match(TQ7ds1index4, "<p title=""(?<text>[^<]+)"" cla").Groups(1).Value

            Dim Tq7fx(2) As String  '风向
            Dim Tq7fxx(2) As String  '转向后的风向

            ' Each direction is the title attribute of a <span>. A miss gives an empty string,
            ' which the 转 logic below allows for.
            Tq7fx(0) = System.Text.RegularExpressions.Regex.Match(ZstqFx(0), "<span title=""(?<text>[^<]+)"" cla").Groups(1).Value
            Tq7fxx(0) = System.Text.RegularExpressions.Regex.Match(ZstqFxx(0), "<span title=""(?<text>[^<]+)"" cla").Groups(1).Value
            Tq7fx(1) = System.Text.RegularExpressions.Regex.Match(ZstqFx(1), "<span title=""(?<text>[^<]+)"" cla").Groups(1).Value
            Tq7fxx(1) = System.Text.RegularExpressions.Regex.Match(ZstqFxx(1), "<span title=""(?<text>[^<]+)"" cla").Groups(1).Value
            Tq7fx(2) = System.Text.RegularExpressions.Regex.Match(ZstqFx(2), "<span title=""(?<text>[^<]+)"" cla").Groups(1).Value
            Tq7fxx(2) = System.Text.RegularExpressions.Regex.Match(ZstqFxx(2), "<span title=""(?<text>[^<]+)"" cla").Groups(1).Value

            Dim ZsIndex1 As Integer = Zsday(0).IndexOf("<i>") + 4
            Dim ZsIndex2 As Integer = Zsday(1).IndexOf("<i>") + 4
            Dim ZsIndex3 As Integer = Zsday(2).IndexOf("<i>") + 4

            ' IndexOf is 0-based and Mid is 1-based, so adding 4 starts the text right after
            ' "<i>". The length argument only needs to reach the end of the string.
            Dim TqZs1 As String = Mid(Zsday(0), Zsday(0).IndexOf("<i>") + 4, Zsday(0).Length)
            Dim Tqzs2 As String = Mid(Zsday(1), Zsday(1).IndexOf("<i>") + 4, Zsday(1).Length)
            Dim TqZs3 As String = Mid(Zsday(2), Zsday(2).IndexOf("<i>") + 4, Zsday(2).Length)
            Dim Tq1zs() As String
            Dim Tq2zs() As String
            Dim Tq3zs() As String
            ReDim Tq1zs(1)
            ReDim Tq2zs(1)
            ReDim Tq3zs(1)

            ' The last five characters of each force text are dropped. A text shorter than five
            ' characters makes Mid throw.
            Dim ST1 As String = Mid(TqZs1, 1, TqZs1.Length - 5)
            Dim ST2 As String = Mid(Tqzs2, 1, Tqzs2.Length - 5)
            Dim ST3 As String = Mid(TqZs3, 1, TqZs3.Length - 5)

            Tq1zs(0) = Mid(TqZs1, 1, TqZs1.Length - 5)
            Tq2zs(0) = Mid(Tqzs2, 1, Tqzs2.Length - 5)
            Tq3zs(0) = Mid(TqZs3, 1, TqZs3.Length - 5)

            ' A literal ">" or "<" in the force text is replaced by 大于 or 小于 before it goes into
            ' tooltips and the INI. Each replacement starts from the ST text.
            If InStr(ST1, ">") <> 0 Then
                Tq1zs(0) = ST1.Replace(">", "大于")
            End If
            If InStr(ST1, "<") <> 0 Then
                Tq1zs(0) = ST1.Replace("<", "小于")
            End If
            If InStr(ST2, ">") <> 0 Then
                Tq2zs(0) = ST2.Replace(">", "大于")
            End If
            If InStr(ST2, "<") <> 0 Then
                Tq2zs(0) = ST2.Replace("<", "小于")
            End If
            If InStr(ST3, ">") <> 0 Then
                Tq3zs(0) = ST3.Replace(">", "大于")
            End If
            If InStr(ST3, "<") <> 0 Then
                Tq3zs(0) = ST3.Replace("<", "小于")
            End If
            '今天风向，风力和明天、后天风向、风力

            今天风向 = If(Tq7fx(0) = "" Or Tq7fxx(0) = "", Tq7fx(0) & Tq7fxx(0), Tq7fx(0) & "转" & Tq7fxx(0))
            明天风向 = If(Tq7fx(1) = "" Or Tq7fxx(1) = "", Tq7fx(1) & Tq7fxx(1), Tq7fx(1) & "转" & Tq7fxx(1))
            后天风向 = If(Tq7fx(2) = "" Or Tq7fxx(2) = "", Tq7fx(2) & Tq7fxx(2), Tq7fx(2) & "转" & Tq7fxx(2))
            '如果风向报告仅一种方向，则只显示一个方向

            If Tq7fx(0) = Tq7fxx(0) Then
                今天风向 = Tq7fx(0)
            End If
            If Tq7fx(1) = Tq7fxx(1) Then
                明天风向 = Tq7fx(1)
            End If
            If Tq7fx(2) = Tq7fxx(2) Then
                后天风向 = Tq7fx(2)
            End If

            Dim Tq24hourData As String '预报日期信息
            Dim Tq24hourDatadec As String
            ' The forecast date is 8 characters that start 10 from the end of the second "/>"
            ' piece. For a 30-character piece, that is characters 20 to 27, read as yyyyMMdd.
            Tq24hourData = Split(TQ7ds1S(1), "/>")(1)
            Tq24hourDatadec = Mid(Split(TQ7ds1S(1), "/>")(1), Tq24hourData.Length - 10, 8)

            Dim pqy As String = Mid(Tq24hourDatadec, 1, 4)
            Dim pqm As String = Mid(Tq24hourDatadec, 5, 2)
            Dim pqd As String = Mid(Tq24hourDatadec, 7, 2)

            Dim tqrq As Date
            ' The "yyyy-MM-dd" text is converted to Date implicitly. Tomorrow and the day after
            ' are made by adding 1 and 2 days, then formatted as "M月d日 ".
            tqrq = pqy & "-" & pqm & "-" & pqd
            Dim tqxx As Date = tqrq.AddDays(1)
            Dim tqxxx As Date = tqrq.AddDays(2)
            Dim tqxs As String = tqrq.Month & "月" & tqrq.Day & "日 "
            Dim tqxxs As String = tqxx.Month & "月" & tqxx.Day & "日 "
            Dim tqxxxs As String = tqxxx.Month & "月" & tqxxx.Day & "日 "

            写INI("系统配置", "现在天气实况", 温度 & "|" & 风向 & 风速 & "级|" & 湿度 & "|" & 紫外线 & "|" & 实况时间 & "|", 配置文件路径)

            写INI("系统配置", "最近三日天气", tqxs & 今天天气 & "|" & 今天气温 & "|" & 今天风向 & Tq1zs(0) & "|" & Tq3tqbh(0) & "|" & Tq3tqbh(1) & "|" &
                  tqxxs & 明天天气 & "|" & 明天气温 & "|" & 明天风向 & Tq2zs(0) & "|" & Tq3zsday(0) & "|" & Tq3zsday(1) & "|" &
                  tqxxxs & 后天天气 & "|" & 后天气温 & "|" & 后天风向 & Tq3zs(0) & "|" & Tq3fxay(0) & "|" & Tq3fxay(1) & "|", 配置文件路径)

            获取天气信息是否成功 = True
            万年历窗口.时辰提示控件.SetToolTip(万年历窗口.实时温度标签, "紫外线强度 " & 紫外线 & vbNewLine & "更新时间 " & 实况时间)
            万年历窗口.时辰提示控件.SetToolTip(万年历窗口.城市标签, 城市天气)
            '以下都是修改时辰提示控件的内容
            万年历窗口.时辰提示控件.SetToolTip(万年历窗口.今天天气标签, tqxs & 今天天气 & vbNewLine & 今天风向 & Tq1zs(0))
            万年历窗口.时辰提示控件.SetToolTip(万年历窗口.明天天气标签, tqxxs & 明天天气 & vbNewLine & 明天风向 & Tq2zs(0))
            万年历窗口.时辰提示控件.SetToolTip(万年历窗口.后天天气标签, tqxxxs & 后天天气 & vbNewLine & 后天风向 & Tq3zs(0))

            万年历窗口.今天天气标签.Refresh()
            万年历窗口.明天天气标签.Refresh()
            万年历窗口.后天天气标签.Refresh()
            万年历窗口.实时温度标签.Refresh()

        Catch ex As Exception
            获取天气信息是否成功 = False
            '获取城市信息
            Dim 城市字段 As String() = Split(城市信息, "|")
            ' The city label is rebuilt only when the city string has at least three fields, so a
            ' missing or short config cannot throw again inside the Catch.
            If 城市字段.Length > 2 Then 万年历窗口.城市标签.Text = 城市字段(1) & ">" & 城市字段(2)
            万年历窗口.风力标签.Text = "获取天气信息失败"
            万年历窗口.今天天气标签.Refresh()
            万年历窗口.明天天气标签.Refresh()
            万年历窗口.后天天气标签.Refresh()
            万年历窗口.实时温度标签.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' The two Boolean delegates take a window handle and a second pointer-sized argument. The
    ''' three Sub delegates take no arguments and return nothing.
    ''' </summary>
    Private Delegate Function EnumChildrenCallback(hwnd As IntPtr, lParam As IntPtr) As Boolean
    Private Delegate Function EnumThreadWindowsCallback(hWnd As IntPtr, lParam As IntPtr) As Boolean
    Private Delegate Sub My_Delegate()
    Private Delegate Sub 我的委托()
    Private Delegate Sub 获取日期信息委托()

End Class
