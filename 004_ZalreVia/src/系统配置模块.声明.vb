' Declares the module's shared state: Win32 and GDI entry points, cursors, window geometry,
' clock-hand lengths, angles, sines, cosines and endpoints, pens and brushes, dialog-open flags,
' and reminder and lock-screen settings. Every member is a Public module field, so the whole
' project shares one copy of each, and a value keeps whatever the last writer stored. Nothing here
' runs code. The extern declarations only bind calls to user32, gdi32, kernel32 and shell32
' exports. The fields start at their type defaults: Nothing, 0, False, or empty structures.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Resources
Imports System.Reflection
Imports System.Runtime.InteropServices

Partial Module 系统配置模块

    ''' <summary>
    ''' The A alias binds the ANSI export, so the path is marshalled as ANSI text. The call returns
    ''' a cursor handle, or IntPtr.Zero when the file cannot be loaded.
    ''' </summary>
    Public Declare Function LoadCursorFromFile Lib "user32" Alias "LoadCursorFromFileA" (ByVal lpFileName As String) As IntPtr
    Public ZzJbLx As IntPtr
    Public 时钟curStream As IO.Stream
    Public 时钟cur As Cursor
    Public 左右移动cur As Cursor
#Region "定位用省、市、编号、起始"

#End Region
    ''' <summary>
    ''' Field order and the four 32-bit Integers match the Win32 RECT layout, because GetWindowRect
    ''' fills it by position. Right and Bottom are edges, not sizes: Left 100 and Right 400 give a
    ''' width of 300.
    ''' </summary>
    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    Public 活动窗口区域 As RECT
#Region "窗体布局变量定义"

    ''' <summary>
    ''' Held as Integer to match the Integer hWnd parameters of SendMessage, SetWindowLong and
    ''' SetWindowPos. The IntPtr-based declarations such as RegisterHotKey and ReleaseDC need a
    ''' conversion.
    ''' </summary>
    Public 活动窗口句柄 As Integer
    Public 左X, 左Y As Integer
    Public 图片宽, 图片高 As Integer
    Public 圆心点半径 As Single
    ''' <summary>
    ''' With DllImport, the empty body is never executed, and each call goes straight to the user32
    ''' export.
    ''' </summary>
    <DllImport("user32.dll")>
    Public Function SendMessage(ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
    ''' <summary>
    ''' Auto lets the runtime choose the Unicode or ANSI entry. The call returns False when the
    ''' hotkey combination is already registered.
    ''' </summary>
    Public Declare Auto Function RegisterHotKey Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
    ''' <summary>
    ''' The alias is required because entry-point lookup is case-sensitive and the export is spelled
    ''' UnregisterHotKey.
    ''' </summary>
    Public Declare Auto Function UnRegisterHotKey Lib "user32.dll" Alias "UnregisterHotKey" (ByVal hwnd As IntPtr, ByVal id As Integer) As Boolean

#End Region
    Public Declare Function GetSystemMetrics Lib "user32" Alias "GetSystemMetrics" (ByVal nIndex As Integer) As Integer
    Public 反弹效果, 阴影效果, 显示秒针, 显示时分针, 秒针音效, 指针类型, 显示方式 As String
#Region "用于绘制秒针分针时针按秒"
    Public 针心左边 As Single
    Public 针心顶边 As Single
    ''' <summary>
    ''' The return value is greater than 32 on success. The two LPStr attributes force ANSI strings
    ''' to match the A export.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpParameters As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
#End Region

#Region "用于绘制秒针分针时针按分"
    Public 缩放比例 As Single
#End Region
    Public 秒针阴影点X值, 秒针阴影点Y值, 分针阴影点X值, 分针阴影点Y值, 时针阴影点X值, 时针阴影点Y值 As Single
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
#Region "秒针分针时针特效变量定义"

    ''' <summary>
    ''' In a VB declarator list, a name without its own As clause takes the next type given. So
    ''' every name from 秒针长度 through 度数差 is Single.
    ''' </summary>
    Public 秒针长度,
          分针长度,
          时针长度,
          秒针尾长,
          分针尾长,
          时针尾长,
          秒针宽度,
          分针宽度,
          时针宽度,
          秒针弧度,
          分针弧度,
          时针弧度,
          反弹弧度,
          分针上点弧度,
          分针下点弧度,
          时针上点弧度,
          时针下点弧度,
          弧度差, 度数差 As Single,
          秒针余弦值 As Single,
          秒针正弦值 As Single,
          分针余弦值 As Single,
          分针正弦值 As Single,
          时针余弦值 As Single,
          时针正弦值 As Single,
          反弹余弦值 As Single,
          反弹正弦值 As Single,
          分上余弦值 As Single,
          分上正弦值 As Single,
          分下余弦值 As Single,
          分下正弦值 As Single,
          时上余弦值 As Single,
          时上正弦值 As Single,
          时下余弦值 As Single,
          时下正弦值 As Single,
          秒针起点X, 秒针起点Y, 分针起点X, 分针起点Y, 时针起点X, 时针起点Y, 反弹起点X, 反弹起点Y As Single
    Public 秒针终点X As Single,
            秒针终点Y As Single,
            分针终点X As Single,
            分针终点Y As Single,
            时针终点X As Single,
            时针终点Y As Single,
            反弹终点X As Single,
            反弹终点Y As Single
    Public 阴影秒针起点X, 阴影秒针起点Y, 阴影分针起点X, 阴影分针起点Y, 阴影时针起点X, 阴影时针起点Y, 阴影反弹起点X, 阴影反弹起点Y As Single
    Public 阴影秒针终点X, 阴影秒针终点Y, 阴影分针终点X, 阴影分针终点Y, 阴影时针终点X, 阴影时针终点Y, 阴影反弹终点X, 阴影反弹终点Y As Single
    ''' <summary>
    ''' The Pen and Brush fields hold GDI+ objects that own unmanaged handles and start as Nothing.
    ''' The Color and Point fields start as Color.Empty and (0,0).
    ''' </summary>
    Public hPen, mPen, sPen, YhPen, YmPen, YsPen As Pen,
          时针颜色, 分针颜色, 秒针颜色, 窗口文字颜色 As Color,
               时针画刷, 分针画刷, 秒针画刷, 阴影时画刷, 阴影分画刷, 阴影秒画刷, 数字画刷, 渐变画刷 As Brush,
           OldLocation, 渐变p1, 渐变p2 As Point

#End Region

#Region "播放音频是否继续下轮"

    Public 正在播放音频 As Boolean
    Public 是否继续震动 As Boolean
    Public 三天气地址 As String
    Public 获取天气信息是否成功 As Boolean
    Public 方案文件路径 As String
    Public 指针方案文件路径 As String

#End Region

    Public 是否手动打开, 是否首次打开, 本次延时是否启动, 是否自动置顶 As Boolean
    Public 窗体层次 As String '活动状态时窗体zorder
    Public 透明度 As Integer '活动状态时窗体透明度

#Region "设置窗口是否打开,控制程序是否重新加载"

    Public 日程提醒窗口是否打开 As Boolean
    Public 设置窗口是否打开 As Boolean
    Public 定时窗口是否打开 As Boolean
    Public 日历窗口是否打开 As Boolean
    Public 关于窗口是否打开 As Boolean
    Public 校时窗口是否打开 As Boolean
    Public 热键是否注册成功 As Boolean

#End Region

#Region "窗口提醒变量定义"

    Public 是否提醒 As Boolean  '是否显示自定义文字窗口
    Public 提醒时间 As Integer   '自定义文字窗口显示时刻
    Public 提醒声音 As Integer   '是否自定义文字窗口播放提示音
#End Region

#Region "锁屏提示定义"

    Public 锁屏提示 As String   '锁屏提示文字
    Public 锁屏密码 As String   '锁屏密码
    Public 锁屏图片 As String  '锁屏背景图片
#End Region

#Region "GDI+特效变量定义"

    ''' <summary>
    ''' The Rectangle, Point and Size fields default to all-zero values until assigned.
    ''' </summary>
    Public 时针新区域, 分针新区域, 秒针新区域, 时针旧区域, 分针旧区域, 秒针旧区域 As Rectangle
    Public 时针旋转点, 分针旋转点, 秒针旋转点 As Point
    Public 时针大小, 分针大小, 秒针大小 As Size
    Public 时秒针长比 As Single
    Public 分秒针长比 As Single
    Public 时针长比 As Single
    Public 分针长比 As Single
    Public 时针宽比 As Single
    Public 分针宽比 As Single
    Public 秒针宽比 As Single
    Public 时末端比 As Single
    Public 分末端比 As Single
    Public 秒末端比 As Single
    Public 时针前长 As Single
    Public 分针前长 As Single
    Public 时针全长 As Single
    Public 分针全长 As Single
    Public 秒针全长 As Single
    Public 时针全宽 As Single
    Public 分针全宽 As Single
    Public 秒针全宽 As Single
    Public rja As Integer
    Public rjb As Integer
#End Region

    Public 时数 As Integer
    Public 分数 As Integer
    Public 秒数 As Integer
    Public 秒针转动效果 As Integer
    Public 是否开启锁屏特效 As Integer
    Public 锁屏特效类型 As Integer
    Public 最大泡泡 As Integer
    Public 泡泡数 As Integer

#Region "农历阴历节假日定义"

    Public 农历月, 农历日 As String
    Public 特别农历 As String
    Public 公历节日数量, 农历节日数量, 星期节日数量 As Integer

#End Region

#Region "是否显示背景年月"
#End Region



    Public Ishide As Boolean

    Public Declare Function ReleaseDC Lib "user32" (ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    ''' <summary>
    ''' SetWindowLong returns the previous value, so the original setting can be stored and restored
    ''' later.
    ''' </summary>
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Public Declare Function SendMessageA Lib "user32" (ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal IParam As Integer) As Boolean
    Public Declare Function ReleaseCapture Lib "user32" () As Boolean
    ''' <summary>
    ''' A DC from GetDC must be given back with ReleaseDC. A DC from CreateCompatibleDC is freed
    ''' with DeleteDC instead.
    ''' </summary>
    Public Declare Function GetDC Lib "user32" (ByVal hWnd As Integer) As Integer
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hDC As Integer) As Integer
    Public Declare Function CreateCompatibleBitmap Lib "gdi32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
    ''' <summary>
    ''' SelectObject returns the object it replaced. That object should be selected back before
    ''' DeleteObject frees the bitmap, because GDI will not delete an object still selected into a
    ''' DC.
    ''' </summary>
    Public Declare Function SelectObject Lib "gdi32" (ByVal hDC As Integer, ByVal hgdiobj As Integer) As Integer
    Public Declare Auto Function DeleteObject Lib "gdi32.dll" (ByVal hObj As IntPtr) As Integer
    Public Declare Function DeleteDC Lib "gdi32" (ByVal hDC As Integer) As Integer
    Public Declare Function GetWindowLongA Lib "user32" (ByVal hDC As Integer, ByVal nlndex As Integer) As Integer
    ''' <summary>
    ''' Binds the same export as SetWindowLong above, under its exact name.
    ''' </summary>
    Public Declare Function SetWindowLongA Lib "user32" (ByVal hDC As Integer, ByVal nlndex As Integer, ByVal dwNewLong As Integer) As Integer
    ''' <summary>
    ''' pptDst is passed ByVal as Integer, so passing 0 sends a null pointer and keeps the window's
    ''' current position. pSize, pptSrc and pblend are ByRef, so their structures are passed by
    ''' address.
    ''' </summary>
    Public Declare Function UpdateLayeredWindow Lib "user32" (ByVal hwnd As Integer, ByVal hdcDst As Integer, ByVal pptDst As Integer, ByRef pSize As Size, ByVal hdcSrc As Integer, ByRef pptSrc As Point, ByVal clrKey As Integer, ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean
    ''' <summary>
    ''' hWndInsertAfter takes either a window handle or a special Z-order value. The return value is
    ''' nonzero on success.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function GetForegroundWindow Lib "user32" () As Integer
    ''' <summary>
    ''' Writes the window's bounds in screen coordinates into lpRect and returns nonzero on success.
    ''' </summary>
    Public Declare Function GetWindowRect Lib "user32" (ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
End Module
