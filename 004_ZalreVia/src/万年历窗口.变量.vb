' Holds the state of a perpetual-calendar window that inherits the skinned main form: the
' displayed year and month, the dates under the mouse, drawing brushes, weather images,
' label-drawing flags, date grids and lunar-calculation objects. Most fields are set from the
' clock when the window is built, and the others start at fixed defaults.
Option Explicit On
Imports System.Threading
Imports DFishShow

Partial Public Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm
#Region "变量定义"
    ''' <summary>
    ''' Twelve two-hour periods in order, each text ending in a space. The first, at index 0,
    ''' crosses midnight (23:00 to 00:59).
    ''' </summary>
    Dim 时辰段() As String = {"23:00~00:59 ", "01:00~02:59 ", "03:00~04:59 ", "05:00~06:59 ", "07:00~08:59 ", "09:00~10:59 ", "11:00~12:59 ", "13:00~14:59 ", "15:00~16:59 ", "17:00~18:59 ", "19:00~20:59 ", "21:00~22:59 "}
    ''' <summary>
    ''' Taken once from the clock when the window is constructed, not refreshed here.
    ''' </summary>
    Public 年份 As Integer = Now.Year
    Public 月份 As Integer = Now.Month
    Public 号数 As Integer
    Dim 鼠标位置日期 As Date
    Dim 鼠标位置月份 As Integer
    Dim 日期字符 As String
    Dim 星期几 As String
    Dim scrq As Date
    Dim scyf As Integer
    ''' <summary>
    ''' The short-date string turns back into a Date through an implicit conversion, so the time
    ''' part is dropped and the value is midnight today. The parse follows the current culture's
    ''' date format.
    ''' </summary>
    Dim 旧日期 As Date = Now.ToShortDateString
    Dim 指定号数 As Date = Date.Now   '用于换年后号数
    Dim 指定日期 As Date = Date.Now     '用于今天按钮
    ''' <summary>
    ''' The "yyyy-MM-dd" text converts back to a Date at midnight today.
    ''' </summary>
    Dim 太阳时日期 As Date = Format(Now, "yyyy-MM-dd")    '用于鼠标移动时获取太阳时
    Dim 当月天数 As Integer = 28
    Dim 第一天的星期 As Integer = 1
    ''' <summary>
    ''' Declared As Object, so any use of these brushes is late-bound.
    ''' </summary>
    Dim 工作日颜色 As Object = New System.Drawing.SolidBrush(System.Drawing.Color.Blue) '绘制工作日颜色
    Dim 农历颜色 As Object = New System.Drawing.SolidBrush(System.Drawing.Color.Teal)
    Dim 周末颜色 As Object = New System.Drawing.SolidBrush(System.Drawing.Color.Red)
    Dim 节气颜色 As Object = New System.Drawing.SolidBrush(System.Drawing.Color.Red)
    Dim 阳历节日颜色 As Object = New System.Drawing.SolidBrush(System.Drawing.Color.Goldenrod)
    Dim 温度颜色 As Object = New System.Drawing.SolidBrush(System.Drawing.Color.DarkGray)  '绘制实时温度颜色
    ''' <summary>
    ''' Alpha 80 of 255 makes this gray brush semi-transparent.
    ''' </summary>
    Dim 背景笔色 As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(80, 80, 80, 80))
    Dim 今天图片, 明天图片, 后天图片 As Image '绘制实时天气图片
    Dim 今天标签是否绘制 As Boolean '天气标签 与 ToolStripMenuItem1.CheckState 双重判断是否绘制标签
    Dim 明天标签是否绘制 As Boolean
    Dim 后天标签是否绘制 As Boolean
    Dim 切换标签是否绘制 As Boolean
    Dim 放大镜标签是否绘制 As Boolean
    Dim 是否跨越年月 As Boolean = False
    Dim 节日 As String = ""
    Dim 特殊节日 As String = ""
    Dim 伏梅 As String = ""
    ''' <summary>
    ''' VB bounds are inclusive, so this holds 7 by 6 = 42 strings; dateArray_1 holds 4 by 3 = 12.
    ''' </summary>
    Dim dateArray(6, 5) As String
    Dim dateArray_1(3, 2) As String
    Dim lun As New SharpSxwnl.Lunar()
    Dim curJD As Double
    Dim curTZ As Double
    Dim smc As New SharpSxwnl.sun_moon
    Dim 信息 As String = ""
    Dim 年号 As String
    Dim 节日号 As String
    Dim 节日号字节数 As Integer
    ''' <summary>
    ''' Chr(13) &amp; Chr(10) is a CR LF pair, so each day description shows as several lines.
    ''' </summary>
    Dim 建日 As String = "建日：健旺之气，行军、外出、求财、谒贵、上书都是好日子" & Chr(13) & Chr(10) & "如寄履历表求职，或到上司家拜访，或找亲朋好友周转一下" & Chr(13) & Chr(10) & "建日为该月最吉祥的日子,本日不可动土、开仓。"
    Dim 除日 As String = "除日：为除旧布新之象,除服、疗病、避邪、出行、嫁娶都是好日子" & Chr(13) & Chr(10) & "不可求官、上任、开张、搬家。逢除日不到上司家，以免吃力不讨好" & Chr(13) & Chr(10) & "新官上任更不可选在除日，以免官运受阻，断送前程。"
    Dim 满日 As String = "满日：为丰收圆满之意,祈福、结亲、开市都是好日子" & Chr(13) & Chr(10) & "如好友想结拜成兄弟，或准备替小孩认干爹，选择满日最好" & Chr(13) & Chr(10) & "不可服药、栽种、下葬、求医疗病、上官赴任。"
    Dim 平日 As String = "平日：平者平常也，无凶无吉之日" & Chr(13) & Chr(10) & "一般修屋、求福、外出、求财、嫁娶都可以用平日。"
    Dim 定日 As String = "定日：按定为不动，不动则为死气" & Chr(13) & Chr(10) & "因此定日诸事不宜，只可做计划性的工作。"
    Dim 执日 As String = "执日：为固执之意，执持操守也" & Chr(13) & Chr(10) & "司法警察人员，选择执日抓人最好不过了，十拿九稳" & Chr(13) & Chr(10) & "一般执日宜祈福、祭祀、求子、结婚、立约。忌搬家、远行。"
    Dim 破日 As String = "破日：为刚旺破败之日，万事皆忘，婚姻不谐" & Chr(13) & Chr(10) & "惟宜求医疗病及赴考求名,逢破日，不宜多管闲事。"
    Dim 危日 As String = "危日：为危险之意,最忌登高、冒险" & Chr(13) & Chr(10) & "喜登山踏青的朋友，逢危日就应该特别小心。"
    Dim 成日 As String = "成日：为成功、成就、结果之意,凡事皆有成" & Chr(13) & Chr(10) & "祈福、入学、开市、嫁娶、求医、远行、移徙、上任都是好日子。"
    Dim 收日 As String = "收日：为收成之意,经商开市、外出求财，买屋签约、嫁娶订盟诸事吉利。"
    Dim 开日 As String = "开日：为开放、开心之意,除了埋葬主大凶外" & Chr(13) & Chr(10) & "凡事求财、求子、求缘、求职、求名都是好日子。"
    Dim 闭日 As String = "闭日：坚固之意,最宜埋葬，代表能富贵大吉大利" & Chr(13) & Chr(10) & "逢闭日不宜看眼睛及求医 问学。外出经商，上任就职，逢闭日也不理想。"
    Dim 日期改变线程 As Thread
    Dim mPointMouseDown As Point
    Dim mConfiguration As Clock.放大镜 = New Clock.放大镜()
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
#End Region

    ''' <summary>
    ''' VB runs the field initializers above after the implicit base constructor call and before
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
