' Declares the state of the 主窗口 form and the user32 functions it can call. The state includes
' Windows Forms controls, strings for weather and reminder text, GDI handles and bitmaps for
' drawing, and thread and timer references. Nothing here runs on its own: the fields only hold
' what other members assign to them. The interop declarations are Private, so only 主窗口 can call
' them.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading
Imports ZalreVia.系统配置模块

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls. Assigning a new
    ''' object to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents 今日提示 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 编号框 As System.Windows.Forms.ComboBox
    Friend WithEvents 市县框 As System.Windows.Forms.ComboBox
    Friend WithEvents 省份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 项目震动时钟 As System.Windows.Forms.Timer

    ''' <summary>
    ''' A class-level Dim is Private, so these fields are visible only inside 主窗口.
    ''' </summary>
    Dim 指定窗口句柄 As IntPtr
    Dim 号数 As Date
    Dim 点数, 抖动 As Integer

    Dim 标准线程 As Thread '开机自启动
    Dim hander As My_Delegate
    Dim TQ_Thread As Thread
    Dim tcb As TimerCallback
    Dim objTimer As Threading.Timer
    Dim 弹窗提示 As String
    Dim 节日提示 As String
    Dim 文字 As String
    Dim 标志参数 As String
    Dim FName As String
    Dim 今天天气 As String
    Dim 明天天气 As String
    Dim 后天天气 As String
    Dim 今天气温 As String
    Dim 明天气温 As String
    Dim 后天气温 As String
    Dim 今天风向 As String
    Dim 明天风向 As String
    Dim 后天风向 As String
    Dim 今天风力 As String
    Dim 明天风力 As String
    Dim 后天风力 As String
    Dim 天气 As String
    Dim 实况时间 As String
    Dim 温度 As String
    Dim 湿度 As String
    Dim 风向 As String
    Dim 风速 As String
    Dim 降水 As String
    Dim 紫外线 As String
    Dim 城市信息 As String
    Dim 天气地址 As String
    Dim 日月升降信息 As String
    Public 模式 As String

    Dim 画布 As System.Drawing.Graphics '必须这么声明
    ''' <summary>
    ''' In VB a single As clause types every name in the list, so all four of these are IntPtr.
    ''' </summary>
    Dim 窗体句柄, 窗体DC, 内存DC, 位图 As IntPtr
    Public 背景图片 As System.Drawing.Image
    ''' <summary>
    ''' Every name here is a Public String, for the same reason.
    ''' </summary>
    Public 界面方案,图片路径,时针图片路径,分针图片路径,秒针图片路径,时针阴影图片路径,分针阴影图片路径,秒针阴影图片路径 As String
    Dim 有时针图片,有分针图片,有秒针图片,有时针阴影图片,有分针阴影图片,有秒针阴影图片 As Boolean '是否存在指针的线条图片

    Dim 今天号数 As DateTime
    Dim 号数图标 As Icon
    Dim fontbytes() As Byte
    Dim fontptr As IntPtr

    Dim 是否有影无形 As Integer

    Dim CenterPoint As Point
    Public 秒针图片 As Bitmap '时钟秒针的图片
    Public 分针图片, 时针图片, 秒针图片Y, 分针图片Y, 时针图片Y As Bitmap
    Dim 旋转角度() As Single '标志的角度数组

    Dim 误差修正 As Single
    Dim 模式6误差修正 As Single
    Dim 模式2比例误差修正 As Single '标志与阴影的坐标与误差修正
    Dim 模式2液晶字体, 模式5液晶字体, 模式6液晶字体, 模式7液晶字体 As Font
    Dim FFS() As FontFamily

    Dim curJD As Double '当前儒略日
    Dim curTZ As Double '当前时区
    ''' <summary>
    ''' 0x3B9 is 953, the window message MCI posts when a play command sent with notify finishes.
    ''' </summary>
    Public Const MM_MCINOTIFY As Integer = &H3B9 '循环播放音效参数
    Public 次数, 自定义次数 As Integer
    Dim 音频文件 As String
    Public 开始等待全称 As String '响铃前的等待时间和铃声分钟数
    Public 项目全称() As String '设定的空位铃声列表
    Public 间隔时间, 开始时间, 结束时间 As Integer

    Private Declare Function SetActiveWindow Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer

    ''' <summary>
    ''' At most nMaxCount - 1 characters plus a terminator are copied, so the StringBuilder needs
    ''' GetWindowTextLength + 1 capacity to hold a full title.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
    Private Shared Function GetWindowText(ByVal hWnd As HandleRef, ByVal lpString As StringBuilder, ByVal nMaxCount As Integer) As Integer
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
    Private Shared Function GetWindowTextLength(ByVal hWnd As HandleRef) As Integer
    End Function
    ''' <summary>
    ''' The callback runs once per top-level window until it returns False. SetLastError lets
    ''' Marshal.GetLastWin32Error report why a call failed.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function EnumWindows(ByVal callback As EnumThreadWindowsCallback, ByVal extraData As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' HandleRef keeps the managed owner of each handle alive until the native call returns.
    ''' </summary>
    <DllImport("user32.dll", ExactSpelling:=True)> _
    Private Shared Function EnumChildWindows(ByVal hwndParent As HandleRef, ByVal lpEnumFunc As EnumChildrenCallback, ByVal lParam As HandleRef) As Boolean
    End Function

End Class
