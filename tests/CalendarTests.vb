Imports System.Globalization
Imports SharpSxwnl
Imports Xunit

' 万年历：Clock.中国农历 的日期信息，以及程序直接调用的 SharpSxwnl（日出日落、真平太阳时、节气信息、月历）。
' 期望值都是可查的事实：春节日期、闰月、节气日期、干支、北京的日出日落、时差。
Public Class CalendarTests

    ''' <summary>获取日期信息 的第 k 项（每项后面跟逗号）。</summary>
    Private Shared Function 项(年 As Integer, 月 As Integer, 日 As Integer) As String()
        Return Split(Clock.中国农历.获取日期信息(年, 月, 日), ",")
    End Function

    <Fact>
    Public Sub 春节与除夕_2024甲辰龙年()
        Dim p As String() = 项(2024, 2, 10)
        Assert.Equal(28, p.Length)
        Assert.Equal("", p(27))
        Assert.Equal("正月初一", p(0) & Strings.Left(p(1), 2))
        Assert.Equal("正月初一", Strings.Left(p(0) & p(1), (p(0) & p(1)).Length - 3))
        Assert.Equal("甲辰(龙)年", p(2))
        Assert.Equal("2460351", p(18))
        Assert.Equal("星期六", p(22))
        Assert.Equal("黄帝纪元4722年", p(25))
        Dim 前 As String() = 项(2024, 2, 9)
        Assert.Equal("癸卯(兔)年", 前(2))
        Assert.Equal("除夕", 前(24))
    End Sub

    <Fact>
    Public Sub 春节与官方农历表一致_1901至2100()
        Dim 表 As New ChineseLunisolarCalendar()
        For 年 As Integer = 1901 To 2100
            Dim 春节 As Date = 表.ToDateTime(年, 1, 1, 0, 0, 0, 0)
            Dim p As String() = 项(春节.Year, 春节.Month, 春节.Day)
            Assert.Equal(年 & "正月初一", 年 & p(0) & Strings.Left(p(1), 2))
        Next
    End Sub

    <Fact>
    Public Sub 闰月按无中气置闰()
        Assert.Equal("闰二月", 项(2023, 3, 22)(0))
        Assert.Equal("二月", 项(2023, 3, 21)(0))
        Assert.Equal("闰四月", 项(2020, 5, 23)(0))
        Assert.Equal("闰六月", 项(2025, 7, 25)(0))
        ' 2033 年：冬至所在月之后的闰月是闰十一月（冬月），不是闰七月。
        Assert.Equal("闰冬月", 项(2033, 12, 22)(0))
        Assert.Equal("八月", 项(2033, 8, 25)(0))
        Assert.StartsWith("闰二月", Clock.中国农历.获取农历日期信息(2023, 3).Split(","c)(21))
    End Sub

    <Fact>
    Public Sub 节气干支与特殊日()
        Assert.Equal("立春", 项(2024, 2, 4)(19))
        Assert.Equal("", 项(2024, 2, 3)(19))
        ' 月干支以节换月：立春当天进入丙寅月。
        Assert.Equal("乙丑(牛)月", 项(2024, 2, 3)(3))
        Assert.Equal("丙寅(虎)月", 项(2024, 2, 4)(3))
        Dim 冬至 As String() = 项(2023, 12, 22)
        Assert.Equal("冬至", 冬至(19))
        Assert.Equal("(一九)", 冬至(24))
        Assert.Equal("(二九)", 项(2023, 12, 31)(24))
        Assert.Equal("(初伏)", 项(2023, 7, 11)(24))
        Assert.Equal("(末伏)", 项(2023, 8, 10)(24))
        ' 2000-01-01 戊午日：戊日起壬子时；十二建：子月午日为破。
        Dim p As String() = 项(2000, 1, 1)
        Assert.Equal("戊午(马)日", p(4))
        Assert.Equal("壬子(鼠)时", p(5))
        Assert.Equal("破", p(26))
        Assert.Equal("1445年7月30日", 项(2024, 2, 10)(20))
    End Sub

    <Fact>
    Public Sub 实时日期信息供提示栏切分()
        Dim AA As String() = Split(Clock.中国农历.获取实时日期信息(2024, 2, 10), ",")
        Assert.Equal(22, AA.Length)
        Assert.Equal("正月初一", AA(0) & AA(1))
        Assert.Equal("甲辰(龙)日", AA(4))
        Assert.Equal("甲子(鼠)时", AA(5 + (0 + 1) \ 2))
        ' 23 点已是次日（乙巳日）的子时。
        Assert.Equal("丙子(鼠)时", AA(5 + (23 + 1) \ 2))
        Assert.Equal("星期六", AA(19))
        Assert.Equal("立春", Split(Clock.中国农历.获取实时日期信息(2024, 2, 4), ",")(20))
    End Sub

    <Fact>
    Public Sub 月份天数星期闰年与范围()
        Assert.Equal(21, Clock.中国农历.获取当月天数(1582, 10))
        Assert.Equal(29, Clock.中国农历.获取当月天数(1500, 2))
        Assert.Equal(28, Clock.中国农历.获取当月天数(1900, 2))
        Assert.Equal(0, Clock.中国农历.获取当月天数(2024, 13))
        Assert.Equal(0, Clock.中国农历.获取当月天数(-4713, 1))
        Assert.Equal(0, Clock.中国农历.获取当月天数(10000, 1))
        Assert.Equal(1, Clock.中国农历.获取某月第一天星期(2024, 1))
        Assert.Equal(1, Clock.中国农历.获取某月第一天星期(1582, 10))
        Assert.False(Clock.中国农历.是否为闰年(1900))
        Assert.True(Clock.中国农历.是否为闰年(1500))
        ' 1582 年 10 月的第 5 天是 15 日（星期五）。
        Assert.Equal("2299161", 项(1582, 10, 5)(18))
        Assert.Equal("星期五", 项(1582, 10, 5)(22))
        Assert.Equal("", Clock.中国农历.获取日期信息(2024, 2, 30))
        Assert.Equal(21, Split(Clock.中国农历.获取农历日期信息(1582, 10), ",").Length - 1)
    End Sub

    <Fact>
    Public Sub 历代年号()
        Assert.Equal("中华人民共和国", Clock.中国农历.获取中华年号(2024))
        Assert.Equal("清 康熙三十九年", Clock.中国农历.获取中华年号(1700))
        Assert.Equal("明 崇祯十七年 清 顺治元年", Clock.中国农历.获取中华年号(1644))
        Assert.Equal("", Clock.中国农历.获取中华年号(-3000))
    End Sub

    <Fact>
    Public Sub 北京日出日落与晨昏()
        JWdata.JWdecode("dshN")
        Assert.Equal("-116°23'", LunarHelper.rad2str2(JWdata.J))
        Assert.Equal("+39°54'", LunarHelper.rad2str2(JWdata.W))
        ' 2024-06-21 北京：日出约 04:46，日落约 19:46。
        SZJ.calcRTS(JD.儒略日数(2024, 6, 21) - 2451545, 1, JWdata.J, JWdata.W, -8)
        Dim r As LunarInfoListT(Of Double) = SZJ.rts(0)
        Assert.InRange(TimeSpan.Parse(r.s).TotalMinutes, 4 * 60 + 43, 4 * 60 + 49)
        Assert.InRange(TimeSpan.Parse(r.j).TotalMinutes, 19 * 60 + 43, 19 * 60 + 49)
        Assert.True(TimeSpan.Parse(r.c) < TimeSpan.Parse(r.s))
        Assert.True(TimeSpan.Parse(r.h鼎) > TimeSpan.Parse(r.j))
        Assert.InRange((TimeSpan.Parse(r.sj) - (TimeSpan.Parse(r.j) - TimeSpan.Parse(r.s))).TotalSeconds, -1, 1)
    End Sub

    <Fact>
    Public Sub 真平太阳时与时差按固定位置切分()
        JWdata.JWdecode("dshN")
        ' 2024-11-03 04:00 UT：北京平太阳时 11:45:32，时差约 +16 分 27 秒，新月后两天。
        Dim t As Double = LunarHelper.NowUTCmsSince19700101(New Date(2024, 11, 3, 4, 0, 0, DateTimeKind.Utc)) / 86400000 - 10957.5
        t += JD.deltatT2(t)
        Dim smc As New sun_moon
        smc.calc(t, JWdata.J, JWdata.W, 0)
        Dim s As String = smc.toText(1)
        Dim 四行 As String = Mid(s, 1, s.IndexOf("%") + 1)
        Dim 月 As Integer = 四行.IndexOf("月")
        Assert.StartsWith("平太阳 11:45:3", Mid(四行, 1, 13))
        Assert.StartsWith(" 真太阳 12:0", Mid(四行, 13, 13))
        Assert.StartsWith(vbLf & "时差 +16分", Mid(四行, 27, 月 - 27 + 1))
        Dim 照亮 As Double = CDbl(Split(Mid(四行, 月, 四行.Length - 月 + 1), " ")(2).TrimEnd("%"c))
        Assert.InRange(照亮, 1, 8)
    End Sub

    <Fact>
    Public Sub 节气信息与月历()
        Dim lun As New Lunar
        Dim ob As New OB With {.y = 2024, .m = 2, .d = 10}
        Assert.True(lun.CalcJieQiInfo(ob, CalcJieQiType.准农历法))
        Assert.Equal("立春", ob.ThisJieQi.Name)
        Assert.Equal("建寅", ob.ThisJieQi.YueJian)
        Assert.True(ob.ThisJieQi.JieOrQi)
        Assert.StartsWith("2024-02-04 16:2", ob.ThisJieQi.Time)
        Assert.Equal(" 2024-02-04", ob.ThisJieQi.HistoricalTime.Substring(0, 11))
        Assert.Equal("大寒", ob.PreviousJieQi.Name)
        Assert.Equal("雨水", ob.NextJieQi.Name)
        lun.yueLiHTML(1582, 10, 0)
        Assert.Equal(21, lun.dn)
        Assert.Equal(15, lun.lun(4).d)
        lun.yueLiHTML(2000, 1, 0)
        Assert.Equal(0.0, lun.lun(0).d0)
        Assert.Contains("闰二月", lun.nianLiHTML(2023))
        Assert.Contains("立春 2023-02-04 10:4", lun.nianLi2HTML(2023))
        Assert.Equal(-10000, LunarHelper.year2Ayear("年"))
    End Sub

End Class
