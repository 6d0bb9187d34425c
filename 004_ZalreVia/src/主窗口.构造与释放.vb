' Sets up the form's startup state and its teardown. Field initializers load two hand-shaped
' cursors from embedded resources and build fixed tables of Chinese date and time labels, then the
' constructor builds the designer controls. Each label table comes in a Chinese-numeral A form and
' an Arabic-digit B form with the same unit suffix. Each table lists its cycle twice, so an index
' one full cycle past the start gives the same label. Dispose releases the tray icon and designer
' components before the base form tears itself down.
Imports ZalreVia.系统配置模块
Imports DFish.Draw.Animate
Imports SharpSxwnl
Imports DFish.Draw
Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Instance field initializers run in declaration order before the constructor body. Both
    ''' resource streams are therefore opened before the cursors on the next lines are built from
    ''' them, and before InitializeComponent runs.
    ''' </summary>
    Dim curStream1 As System.IO.Stream = Me.GetType().Assembly.GetManifestResourceStream("ZalreVia.hand-open.cur")
    Dim curStream2 As System.IO.Stream = Me.GetType().Assembly.GetManifestResourceStream("ZalreVia.hand-close.cur")
    Dim 手形打开 As New Cursor(curStream1)
    Dim 手形关闭 As New Cursor(curStream2)
    Dim 停止 As Boolean = False
    Dim 怀表声计数 As Integer = 8
    Dim m_blong As New BLENDFUNCTION
    Dim poi As New Point
    Dim GZN As String = ""
    Dim GZY As String = ""
    Dim GZR As String = ""
    Dim GZS As String = ""
    Dim XQJ As String = ""
    Dim JQ As String = ""
    Dim 农历日期 As String = ""
    Dim 时针阴影图片偏移量 As Integer = 2
    Dim 分针阴影图片偏移量 As Integer = 2
    Dim 秒针阴影图片偏移量 As Integer = 3
    ''' <summary>
    ''' VB array bounds are upper indices, so each of these three arrays holds 21 elements, indices
    ''' 0 to 20, all starting at zero.
    ''' </summary>
    Dim 标志X(20), 标志Y(20), 标志阴影(20) As Single
    Dim 字符格式 As New StringFormat
    ''' <summary>
    ''' Six elements each, indices 0 to 5, for both shadow arrays.
    ''' </summary>
    Dim 阴影X(5) As Single
    Dim 阴影Y(5) As Single

    ''' <summary>
    ''' Three elements, indices 0 to 2.
    ''' </summary>
    Dim 调整(2) As Single

    Public tShadow As New TextShadow

    ''' <summary>
    ''' The index is the month minus one, so April (4) maps to index 3, 四月. Indices 12 to 23 repeat
    ''' the same twelve labels, so index 15 is also 四月.
    ''' </summary>
    Dim 月份A() As String = New String(23) {"一月", "二月", "三月", "四月", "五月", "六月", "七月", "八月", "九月", "十月", "十一月", "十二月", "一月", "二月", "三月", "四月", "五月", "六月", "七月", "八月", "九月", "十月", "十一月", "十二月"}
    ''' <summary>
    ''' The index is the day minus one, so day 31 is index 30, 三十一日. The second run of 31 labels
    ''' starts at index 31, where 一日 appears again.
    ''' </summary>
    Dim 号数A() As String = New String(61) {"一日", "二日", "三日", "四日", "五日", "六日", "七日", "八日", "九日", "十日", "十一日", "十二日", "十三日", "十四日", "十五日", "十六日", "十七日", "十八日", "十九日", "二十日", "二十一日", "二十二日", "二十三日", "二十四日", "二十五日", "二十六日", "二十七日", "二十八日", "二十九日", "三十日", "三十一日", "一日", "二日", "三日", "四日", "五日", "六日", "七日", "八日", "九日", "十日", "十一日", "十二日", "十三日", "十四日", "十五日", "十六日", "十七日", "十八日", "十九日", "二十日", "二十一日", "二十二日", "二十三日", "二十四日", "二十五日", "二十六日", "二十七日", "二十八日", "二十九日", "三十日", "三十一日"}
    ''' <summary>
    ''' Index 0 is Sunday, which matches the numeric values of System.DayOfWeek, so a weekday value
    ''' can be used directly as the index. Indices 7 to 13 repeat the week.
    ''' </summary>
    Dim 星期A() As String = New String(13) {"星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六", "星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六"}
    ''' <summary>
    ''' The index is the 24-hour value itself, 0 to 23, and indices 24 to 47 repeat it.
    ''' </summary>
    Dim 时辰A() As String = New String(47) {"零时", "一时", "二时", "三时", "四时", "五时", "六时", "七时", "八时", "九时", "十时", "十一时", "十二时", "十三时", "十四时", "十五时", "十六时", "十七时", "十八时", "十九时", "二十时", "二十一时", "二十二时", "二十三时", "零时", "一时", "二时", "三时", "四时", "五时", "六时", "七时", "八时", "九时", "十时", "十一时", "十二时", "十三时", "十四时", "十五时", "十六时", "十七时", "十八时", "十九时", "二十时", "二十一时", "二十二时", "二十三时"}
    ''' <summary>
    ''' The minute table here and the second table below are indexed by the value itself, and
    ''' indices 60 to 119 repeat 0 to 59. For example, 45 and 105 both give 四十五分.
    ''' </summary>
    Dim 分数A() As String = New String(119) {"零分", "一分", "二分", "三分", "四分", "五分", "六分", "七分", "八分", "九分", "十分", "十一分", "十二分", "十三分", "十四分", "十五分", "十六分", "十七分", "十八分", "十九分", "二十分", "二十一分", "二十二分", "二十三分", "二十四分", "二十五分", "二十六分", "二十七分", "二十八分", "二十九分", "三十分", "三十一分", "三十二分", "三十三分", "三十四分", "三十五分", "三十六分", "三十七分", "三十八分", "三十九分", "四十分", "四十一分", "四十二分", "四十三分", "四十四分", "四十五分", "四十六分", "四十七分", "四十八分", "四十九分", "五十分", "五十一分", "五十二分", "五十三分", "五十四分", "五十五分", "五十六分", "五十七分", "五十八分", "五十九分", "零分", "一分", "二分", "三分", "四分", "五分", "六分", "七分", "八分", "九分", "十分", "十一分", "十二分", "十三分", "十四分", "十五分", "十六分", "十七分", "十八分", "十九分", "二十分", "二十一分", "二十二分", "二十三分", "二十四分", "二十五分", "二十六分", "二十七分", "二十八分", "二十九分", "三十分", "三十一分", "三十二分", "三十三分", "三十四分", "三十五分", "三十六分", "三十七分", "三十八分", "三十九分", "四十分", "四十一分", "四十二分", "四十三分", "四十四分", "四十五分", "四十六分", "四十七分", "四十八分", "四十九分", "五十分", "五十一分", "五十二分", "五十三分", "五十四分", "五十五分", "五十六分", "五十七分", "五十八分", "五十九分"}
    Dim 秒数A() As String = New String(119) {"零秒", "一秒", "二秒", "三秒", "四秒", "五秒", "六秒", "七秒", "八秒", "九秒", "十秒", "十一秒", "十二秒", "十三秒", "十四秒", "十五秒", "十六秒", "十七秒", "十八秒", "十九秒", "二十秒", "二十一秒", "二十二秒", "二十三秒", "二十四秒", "二十五秒", "二十六秒", "二十七秒", "二十八秒", "二十九秒", "三十秒", "三十一秒", "三十二秒", "三十三秒", "三十四秒", "三十五秒", "三十六秒", "三十七秒", "三十八秒", "三十九秒", "四十秒", "四十一秒", "四十二秒", "四十三秒", "四十四秒", "四十五秒", "四十六秒", "四十七秒", "四十八秒", "四十九秒", "五十秒", "五十一秒", "五十二秒", "五十三秒", "五十四秒", "五十五秒", "五十六秒", "五十七秒", "五十八秒", "五十九秒", "零秒", "一秒", "二秒", "三秒", "四秒", "五秒", "六秒", "七秒", "八秒", "九秒", "十秒", "十一秒", "十二秒", "十三秒", "十四秒", "十五秒", "十六秒", "十七秒", "十八秒", "十九秒", "二十秒", "二十一秒", "二十二秒", "二十三秒", "二十四秒", "二十五秒", "二十六秒", "二十七秒", "二十八秒", "二十九秒", "三十秒", "三十一秒", "三十二秒", "三十三秒", "三十四秒", "三十五秒", "三十六秒", "三十七秒", "三十八秒", "三十九秒", "四十秒", "四十一秒", "四十二秒", "四十三秒", "四十四秒", "四十五秒", "四十六秒", "四十七秒", "四十八秒", "四十九秒", "五十秒", "五十一秒", "五十二秒", "五十三秒", "五十四秒", "五十五秒", "五十六秒", "五十七秒", "五十八秒", "五十九秒"}
    ''' <summary>
    ''' The B tables are Arabic-digit counterparts of the A tables, with the same lengths and index
    ''' rules, so switching display style only means switching which table is read.
    ''' </summary>
    Dim 月份B() As String = New String(23) {"1月", "2月", "3月", "4月", "5月", "6月", "7月", "8月", "9月", "10月", "11月", "12月", "1月", "2月", "3月", "4月", "5月", "6月", "7月", "8月", "9月", "10月", "11月", "12月"}
    Dim 号数B() As String = New String(61) {"1日", "2日", "3日", "4日", "5日", "6日", "7日", "8日", "9日", "10日", "11日", "12日", "13日", "14日", "15日", "16日", "17日", "18日", "19日", "20日", "21日", "22日", "23日", "24日", "25日", "26日", "27日", "28日", "29日", "30日", "31日", "1日", "2日", "3日", "4日", "5日", "6日", "7日", "8日", "9日", "10日", "11日", "12日", "13日", "14日", "15日", "16日", "17日", "18日", "19日", "20日", "21日", "22日", "23日", "24日", "25日", "26日", "27日", "28日", "29日", "30日", "31日"}
    Dim 时辰B() As String = New String(47) {"0时", "1时", "2时", "3时", "4时", "5时", "6时", "7时", "8时", "9时", "10时", "11时", "12时", "13时", "14时", "15时", "16时", "17时", "18时", "19时", "20时", "21时", "22时", "23时", "0时", "1时", "2时", "3时", "4时", "5时", "6时", "7时", "8时", "9时", "10时", "11时", "12时", "13时", "14时", "15时", "16时", "17时", "18时", "19时", "20时", "21时", "22时", "23时"}
    Dim 分数B() As String = New String(119) {"0分", "1分", "2分", "3分", "4分", "5分", "6分", "7分", "8分", "9分", "10分", "11分", "12分", "13分", "14分", "15分", "16分", "17分", "18分", "19分", "20分", "21分", "22分", "23分", "24分", "25分", "26分", "27分", "28分", "29分", "30分", "31分", "32分", "33分", "34分", "35分", "36分", "37分", "38分", "39分", "40分", "41分", "42分", "43分", "44分", "45分", "46分", "47分", "48分", "49分", "50分", "51分", "52分", "53分", "54分", "55分", "56分", "57分", "58分", "59分", "0分", "1分", "2分", "3分", "4分", "5分", "6分", "7分", "8分", "9分", "10分", "11分", "12分", "13分", "14分", "15分", "16分", "17分", "18分", "19分", "20分", "21分", "22分", "23分", "24分", "25分", "26分", "27分", "28分", "29分", "30分", "31分", "32分", "33分", "34分", "35分", "36分", "37分", "38分", "39分", "40分", "41分", "42分", "43分", "44分", "45分", "46分", "47分", "48分", "49分", "50分", "51分", "52分", "53分", "54分", "55分", "56分", "57分", "58分", "59分"}
    Dim 秒数B() As String = New String(119) {"0秒", "1秒", "2秒", "3秒", "4秒", "5秒", "6秒", "7秒", "8秒", "9秒", "10秒", "11秒", "12秒", "13秒", "14秒", "15秒", "16秒", "17秒", "18秒", "19秒", "20秒", "21秒", "22秒", "23秒", "24秒", "25秒", "26秒", "27秒", "28秒", "29秒", "30秒", "31秒", "32秒", "33秒", "34秒", "35秒", "36秒", "37秒", "38秒", "39秒", "40秒", "41秒", "42秒", "43秒", "44秒", "45秒", "46秒", "47秒", "48秒", "49秒", "50秒", "51秒", "52秒", "53秒", "54秒", "55秒", "56秒", "57秒", "58秒", "59秒", "0秒", "1秒", "2秒", "3秒", "4秒", "5秒", "6秒", "7秒", "8秒", "9秒", "10秒", "11秒", "12秒", "13秒", "14秒", "15秒", "16秒", "17秒", "18秒", "19秒", "20秒", "21秒", "22秒", "23秒", "24秒", "25秒", "26秒", "27秒", "28秒", "29秒", "30秒", "31秒", "32秒", "33秒", "34秒", "35秒", "36秒", "37秒", "38秒", "39秒", "40秒", "41秒", "42秒", "43秒", "44秒", "45秒", "46秒", "47秒", "48秒", "49秒", "50秒", "51秒", "52秒", "53秒", "54秒", "55秒", "56秒", "57秒", "58秒", "59秒"}
    Dim lun As New Lunar
    Dim anm文件列表 As New ArrayList
    ''' <summary>
    ''' Starts at 0, the first position in the untyped list above.
    ''' </summary>
    Dim anm文件索引 As Integer = 0



    ''' <summary>
    ''' Public and sized by its upper bound, so it holds 501 flags, indices 0 to 500, all False at
    ''' start.
    ''' </summary>
    Public 项目序号(500) As Boolean

    ''' <summary>
    ''' The field initializers above have already run when this body starts, so any of them that
    ''' throws fails construction before InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the component container
        ' throws. The container is Nothing when the designer has added no components.
        ' The tray icon is disposed by name: Mono leaves it out of the container, and Application.Exit
        ' raises no FormClosed there, so its finalizer would remove it after the X11 driver has gone.
        Try
            ' disposing is False when the call comes from a finalizer, and both disposals are
            ' skipped then. The tray icon is also disposed only when the component container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                通知栏提示.Dispose()
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的

End Class
