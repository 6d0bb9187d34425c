Imports System.Collections.Generic
Imports System.Text

Namespace Clock
    ''' <summary>
    ''' 万年历：公历月份（-4712 年至 9999 年，1582 年 10 月只有 21 天：4 日之后接 15 日）、农历、干支、节气、回历、
    ''' 黄帝纪年、十二建、数九三伏除夕和历代年号。农历与天文都取自 SharpSxwnl。
    ''' 日期信息每项后面都跟一个逗号；失败时返回 ""。
    ''' </summary>
    Public Module 中国农历
        Private Const 天干 As String = "甲乙丙丁戊己庚辛壬癸"
        Private Const 地支 As String = "子丑寅卯辰巳午未申酉戌亥"
        Private Const 生肖 As String = "鼠牛虎兔龙蛇马羊猴鸡狗猪"
        Private Const 建除 As String = "建除满平定执破危成收开闭"
        Private Const 星期名 As String = "日一二三四五六"
        Private Const 数字 As String = "〇一二三四五六七八九"
        Private 年号表 As List(Of String())

        ''' <summary>
        ''' Accepts years -4712 to 9999 and months 1 to 12; every public query checks this first, so
        ''' input outside that range gives 0 or "" and never reaches SharpSxwnl.
        ''' </summary>
        Private Function 有效(年 As Integer, 月 As Integer) As Boolean
            Return 年 >= -4712 AndAlso 年 <= 9999 AndAlso 月 >= 1 AndAlso 月 <= 12
        End Function

        ''' <summary>当月天数；不支持的年月返回 0。</summary>
        Public Function 获取当月天数(ByVal 年 As Integer, ByVal 月 As Integer) As Integer
            If Not 有效(年, 月) Then Return 0
            Return SharpSxwnl.JD.月天数(年, 月)
        End Function

        ''' <summary>当月 1 日是星期几：0 为星期日 … 6 为星期六。</summary>
        Public Function 获取某月第一天星期(ByVal 年 As Integer, ByVal 月 As Integer) As Integer
            If Not 有效(年, 月) Then Return 0
            Return 星期(SharpSxwnl.JD.儒略日数(年, 月, 1))
        End Function

        ''' <summary>1582 年及以前按儒略历（四年一闰），以后按格里历。</summary>
        Public Function 是否为闰年(ByVal 年 As Integer) As Boolean
            Return SharpSxwnl.JD.是闰年(年)
        End Function

        ''' <summary>历代年号，几个政权并立时用空格连起来；没有时返回 ""。</summary>
        Public Function 获取中华年号(ByVal 年 As Integer) As String
            Dim 结果 As New List(Of String)
            ' Each table row whose inclusive range holds the year adds one entry. The first year
            ' of a reign reads 元年, and later years count from it: with a start of 100, year 103
            ' gives 中文数(4), so 四年. A row with an empty reign title adds only the regime name.
            For Each 项 As String() In 读年号表()
                Dim 起 As Integer = CInt(项(0)), 止 As Integer = CInt(项(1))
                If 年 >= 起 AndAlso 年 <= 止 Then
                    结果.Add(If(项(3) = "", 项(2), 项(2) & " " & 项(3) & If(年 = 起, "元", 中文数(年 - 起 + 1)) & "年"))
                End If
            Next
            Return String.Join(" ", 结果)
        End Function

        ''' <summary>年历小格里的农历：每天一项（初一写月名），每项后跟逗号。</summary>
        Public Function 获取农历日期信息(ByVal 年 As Integer, ByVal 月 As Integer) As String
            Dim 天数 As Integer = 获取当月天数(年, 月)
            Dim sb As New StringBuilder
            ' For an unsupported month 天数 is 0, so the loop is skipped and the result is "".
            For i As Integer = 1 To 天数
                Dim ob As SharpSxwnl.OB = 取日(年, 月, i)
                sb.Append(If(ob.农历日 = 1, ob.月名, ob.日名)).Append(","c)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' 某天的 27 项信息：0 农历月 1 农历日(加月大小) 2 年干支 3 月干支 4 日干支 5-16 子时至亥时的干支 17 夜子时
        ''' 18 儒略日数 19 节气 20 回历 21 月相 22 星期 23 星座 24 除夕/数九/三伏 25 黄帝纪年 26 十二建。
        ''' 日是当月的第几天（1582 年 10 月的第 5 天是 15 日）。
        ''' </summary>
        Public Function 获取日期信息(ByVal 年 As Integer, ByVal 月 As Integer, ByVal 日 As Integer) As String
            ' 获取当月天数 gives 0 for an unsupported month, so every day fails this test.
            If 日 < 1 OrElse 日 > 获取当月天数(年, 月) Then Return ""
            Dim ob As SharpSxwnl.OB = 取日(年, 月, 日)
            ' 2451545 is the Julian day of J2000 noon; adding it turns SharpSxwnl's day offset d0
            ' into a Julian day number.
            Dim 儒略日 As Integer = CInt(ob.d0) + 2451545
            Dim 项 As New List(Of String) From {ob.月名, ob.日名 & If(ob.月大小 = 30, "(大)", "(小)")}
            项.AddRange(干支项(ob))
            项.Add(CStr(儒略日))
            项.Add(ob.节气)
            项.Add(回历(儒略日))
            项.Add(ob.月相)
            项.Add("星期" & 星期名(星期(儒略日)))
            项.Add(星座(ob.m, ob.d))
            项.Add(ob.A)
            项.Add(If(ob.农历年 + 2698 > 0, "黄帝纪元" & (ob.农历年 + 2698) & "年", ""))
            项.Add(CStr(建除(((ob.日干支 - ob.节令序 - 2) Mod 12 + 24) Mod 12)))
            Return String.Join(",", 项) & ","
        End Function

        ''' <summary>
        ''' 提示栏用的 21 项：0 农历月 1 农历日（0 与 1 连起来如 正月初一）2-4 年月日干支 5-17 时辰干支
        ''' （5 + (小时 + 1) \ 2）18 儒略日数 19 星期 20 节气。
        ''' </summary>
        Public Function 获取实时日期信息(ByVal 年 As Integer, ByVal 月 As Integer, ByVal 日 As Integer) As String
            If 日 < 1 OrElse 日 > 获取当月天数(年, 月) Then Return ""
            Dim ob As SharpSxwnl.OB = 取日(年, 月, 日)
            Dim 儒略日 As Integer = CInt(ob.d0) + 2451545
            Dim 项 As New List(Of String) From {ob.月名, ob.日名}
            项.AddRange(干支项(ob))
            项.Add(CStr(儒略日))
            项.Add("星期" & 星期名(星期(儒略日)))
            项.Add(ob.节气)
            Return String.Join(",", 项) & ","
        End Function

        ''' <summary>第 日 天（1582 年 10 月 4 日之后跳过 10 天）的农历。</summary>
        Private Function 取日(年 As Integer, 月 As Integer, 日 As Integer) As SharpSxwnl.OB
            ' 日 counts the days that exist in the month, so from the fifth day of October 1582 ten
            ' days are added: the fifth day becomes the 15th.
            If 年 = 1582 AndAlso 月 = 10 AndAlso 日 > 4 Then 日 += 10
            Return SharpSxwnl.Lunar.日信息(年, 月, 日)
        End Function

        Private Function 星期(儒略日 As Integer) As Integer
            ' Julian day plus one, taken Mod 7, gives 0 for Sunday: 2451545 gives 2451546 Mod 7 =
            ' 6, Saturday. The second Mod moves a negative remainder into 0 to 6.
            Return ((儒略日 + 1) Mod 7 + 7) Mod 7
        End Function

        ''' <summary>干支(属相)年、月、日，再加子时到亥时和夜子时（次日的子时）13 个时辰。</summary>
        Private Function 干支项(ob As SharpSxwnl.OB) As List(Of String)
            ' The year index is the lunar year minus 4: 2024 gives 2020, and 2020 Mod 60 = 40,
            ' which is 甲辰. The hour cycle starts at (day index Mod 5) * 12, so a 甲 day starts at
            ' 甲子 and an 乙 day starts at 12, 丙子. h = 12 is the next day's 子时.
            Dim 项 As New List(Of String) From {
                干支(ob.农历年 - 4) & "年", 干支(ob.节令序 + 14) & "月", 干支(ob.日干支) & "日"}
            ' 五鼠遁：甲己日起甲子时，乙庚日起丙子时……
            For h As Integer = 0 To 12
                项.Add(干支((ob.日干支 Mod 5) * 12 + h) & "时")
            Next
            Return 项
        End Function

        Private Function 干支(序 As Integer) As String
            序 = (序 Mod 60 + 60) Mod 60
            ' The stem repeats every 10, and the branch and animal every 12. Index 59 gives 癸亥(猪),
            ' and the line above turns -1 into 59.
            Return 天干(序 Mod 10) & 地支(序 Mod 12) & "(" & 生肖(序 Mod 12) & ")"
        End Function

        ''' <summary>回历（伊斯兰历，算术历法）：以公元 622 年 7 月 16 日（儒略日 1948440）为元年元旦。</summary>
        Private Function 回历(儒略日 As Integer) As String
            Dim d As Integer = 儒略日 - 1948440
            If d < 0 Then Return ""
            ' This is a 30-year cycle of 10631 days. For d = 0 the year is 1 and the day in the
            ' year is 0, which gives 1年1月1日.
            Dim 年 As Integer = CInt(Math.Floor((30.0 * d + 10646) / 10631))
            Dim 年内 As Integer = d - (354 * (年 - 1) + (11 * 年 + 3) \ 30)
            Dim 月 As Integer = 12
            ' Months start at ceil(29.5 * (month - 1)), that is 0, 30, 59, 89 and so on, so they
            ' alternate 30 and 29 days. The loop steps back from 12 to the last month that starts
            ' on or before the day.
            While CInt(Math.Ceiling(29.5 * (月 - 1))) > 年内
                月 -= 1
            End While
            Return 年 & "年" & 月 & "月" & (年内 - CInt(Math.Ceiling(29.5 * (月 - 1))) + 1) & "日"
        End Function

        Private Function 星座(月 As Integer, 日 As Integer) As String
            Dim 名 As String() = {"摩羯座", "水瓶座", "双鱼座", "白羊座", "金牛座", "双子座", "巨蟹座", "狮子座", "处女座", "天秤座", "天蝎座", "射手座", "摩羯座"}
            Dim 界 As Integer() = {20, 19, 21, 20, 21, 22, 23, 23, 23, 24, 23, 22}
            ' Each boundary is the first day of the next sign within that month. January 25 is at
            ' or after 20 and gives 名(1), 水瓶座; January 10 gives 名(0). December 25 gives 名(12), so
            ' 摩羯座 is listed at both ends.
            Return 名(If(日 >= 界(月 - 1), 月, 月 - 1))
        End Function

        Private Function 中文数(n As Integer) As String
            ' Handles 1 to 99: 15 gives 十五, 20 gives 二十 and 23 gives 二十三.
            If n < 10 Then Return 数字(n)
            Return If(n >= 20, 数字(n \ 10), "") & "十" & If(n Mod 10 = 0, "", 数字(n Mod 10))
        End Function

        ''' <summary>年号表（随程序嵌入的 年号.txt）：每行 起年,止年,政权,年号；年号空时只写政权名。</summary>
        Private Function 读年号表() As List(Of String())
            ' The table is read from the embedded resource once and then cached. Blank lines and
            ' lines starting with # are skipped.
            If 年号表 Is Nothing Then
                Dim 表 As New List(Of String())
                Using 流 As IO.Stream = GetType(中国农历).Assembly.GetManifestResourceStream("Clock.年号.txt"),
                      读 As New IO.StreamReader(流, Encoding.UTF8)
                    Do
                        Dim 行 As String = 读.ReadLine()
                        If 行 Is Nothing Then Exit Do
                        行 = 行.Trim()
                        If 行 <> "" AndAlso Not 行.StartsWith("#") Then 表.Add(行.Split(","c))
                    Loop
                End Using
                年号表 = 表
            End If
            Return 年号表
        End Function
    End Module
End Namespace
