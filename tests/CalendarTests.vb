Imports System.Globalization
Imports Xunit

' 万年历：Clock.中国农历 的日期信息（窗口里的月历、日出日落、真平太阳时、节气信息见 CalendarWindowTests）。
' 期望值都是可查的事实：春节日期、闰月、数九与三伏、干支、历代年号。
Public Class CalendarTests

    ''' <summary>获取日期信息 的第 k 项（每项后面跟逗号）。</summary>
    Private Shared Function 项(年 As Integer, 月 As Integer, 日 As Integer) As String()
        ' Splitting on commas gives the items of 获取日期信息 by zero-based index: the month name at 0,
        ' the day at 1, the year stem-branch at 2, and at 24 the slot that holds 除夕, (一九) or (初伏).
        Return Split(Clock.中国农历.获取日期信息(年, 月, 日), ",")
    End Function

    <Fact>
    Public Sub 春节与官方农历表一致_1901至2100()
        Dim 表 As New ChineseLunisolarCalendar()
        For 年 As Integer = 1901 To 2100
            ' Lunar month 1, day 1 of each lunar year, converted to its Gregorian date, is that
            ' year's Spring Festival.
            Dim 春节 As Date = 表.ToDateTime(年, 1, 1, 0, 0, 0, 0)
            Dim p As String() = 项(春节.Year, 春节.Month, 春节.Day)
            ' The year is put in front on both sides so that a failing assertion names the year.
            Assert.Equal(年 & "正月初一", 年 & p(0) & Strings.Left(p(1), 2))
        Next
        ' 年干支在春节换：2024 年春节前一天是癸卯年的除夕。
        Assert.Equal("癸卯(兔)年", 项(2024, 2, 9)(2))
        Assert.Equal("除夕", 项(2024, 2, 9)(24))
    End Sub

    <Fact>
    Public Sub 闰月按无中气置闰_数九与三伏()
        Assert.Equal("闰二月", 项(2023, 3, 22)(0))
        Assert.Equal("二月", 项(2023, 3, 21)(0))
        Assert.Equal("闰四月", 项(2020, 5, 23)(0))
        Assert.Equal("闰六月", 项(2025, 7, 25)(0))
        ' 2033 年：冬至所在月之后的闰月是闰十一月（冬月），不是闰七月。
        Assert.Equal("闰冬月", 项(2033, 12, 22)(0))
        Assert.Equal("八月", 项(2033, 8, 25)(0))
        Assert.StartsWith("闰二月", Clock.中国农历.获取农历日期信息(2023, 3).Split(","c)(21))
        ' 冬至起数九；夏至后第三个庚日初伏，立秋后第一个庚日末伏。
        Assert.Equal("(一九)", 项(2023, 12, 22)(24))
        ' 7-11 and 8-10 are 30 days apart, so both are 庚 days, since the ten stems repeat every
        ' ten days; 20 days before 7-11 is 6-21, the solstice, which is itself the first of the
        ' three 庚 days.
        Assert.Equal("(初伏)", 项(2023, 7, 11)(24))
        Assert.Equal("(末伏)", 项(2023, 8, 10)(24))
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
    Public Sub 历代年号()
        Assert.Equal("中华人民共和国", Clock.中国农历.获取中华年号(2024))
        Assert.Equal("清 康熙三十九年", Clock.中国农历.获取中华年号(1700))
        Assert.Equal("明 崇祯十七年 清 顺治元年", Clock.中国农历.获取中华年号(1644))
        Assert.Equal("", Clock.中国农历.获取中华年号(-3000))
    End Sub

End Class
