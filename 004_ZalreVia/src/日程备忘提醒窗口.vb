Imports System.IO
Imports System.Drawing.Drawing2D

''' <summary>
''' Shows a reminder popup whose text comes from 提示语 and whose entry style comes from 出现方式, where 8
''' means the timed style. Load picks the frame image, optionally loads a configured background
''' picture and places the window off screen. Shown then slides the window into view. Timer1 counts
''' 时间 down on each tick and closes the form once it drops below 1. Closing clears the 日程提醒窗口是否打开
''' flag that Load set and disposes the background image.
''' </summary>
Public Class 日程备忘提醒窗口
    Public 时间 As Integer '定时提醒使用
    Public 出现方式 As Integer = 8 '弹出动画方式
    Public 提示语 As String
    Private Declare Function AnimateWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Boolean '窗口动画

    Private Sub 提醒窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        日程提醒窗口是否打开 = False
        GC.Collect()
        ' The image is detached from the form before it is disposed, so the form never holds a
        ' disposed bitmap.
        Dim 背景 As Image = Me.BackgroundImage
        Me.BackgroundImage = Nothing
        If 背景 IsNot Nothing Then 背景.Dispose()
        Me.Dispose()

    End Sub

    Private Sub 提醒窗口_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, 框架.MouseDown
        ReleaseCapture()
        ' Releasing mouse capture first lets this message (161 is WM_NCLBUTTONDOWN, 2 is
        ' HTCAPTION) start a native drag, as if the caption were pressed.
        SendMessageA(Me.Handle, 161, 2, 0)
    End Sub
    ''' <summary>
    ''' After a drag, this pulls the window back inside 屏幕宽度 by 屏幕高度; for example, with a width of
    ''' 300 and 屏幕宽度 of 1920, a left of 1700 becomes 1620.
    ''' </summary>
    Private Sub 提醒窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, 框架.MouseMove
        Dim WinLeft As Integer
        Dim WinTop As Integer
        WinLeft = Me.Location.X
        WinTop = Me.Location.Y
        If WinLeft > 屏幕宽度 - Me.Width Then
            WinLeft = 屏幕宽度 - Me.Width
        End If
        If WinTop > 屏幕高度 - Me.Height Then
            WinTop = 屏幕高度 - Me.Height
        End If
        ' Left and top are clamped last, so a window larger than the screen is pinned at 0.
        If WinLeft < 0 Then WinLeft = 0
        If WinTop < 0 Then WinTop = 0
        Me.Location = New System.Drawing.Point(WinLeft, WinTop)
    End Sub

    Private Sub 提醒窗口_Load(sender As Object, e As EventArgs) Handles Me.Load
        日程提醒窗口是否打开 = True
        Dim 背景文件路径 As String = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        Dim 磁盘背景图片 As Bitmap
        Dim 创建背景图片 As Byte()
        If Clock.图形图像.文件是否为图片(背景文件路径) = True Then
            创建背景图片 = System.IO.File.ReadAllBytes(背景文件路径)
            磁盘背景图片 = New Bitmap(New MemoryStream(创建背景图片))
            Me.BackgroundImage = 磁盘背景图片
        End If
        备忘文本框.Text = 提示语
        If 出现方式 = 8 Then '定时模式
            框架.BackgroundImage = My.Resources.Resource1.定时边框
            ' Starts just below the screen bottom; Shown slides it up 190 px in 10 ms steps (about
            ' 1.9 s).
            Me.Location = New Point(屏幕宽度 - Me.Width, 屏幕高度)
        Else
            框架.BackgroundImage = My.Resources.Resource1.日程边框
            ' This is the non-timed style: it starts just past the right edge, and Shown moves it
            ' 200 px left.
            Me.Location = New Point(屏幕宽度, My.Computer.Screen.WorkingArea.Bottom - Me.Height)
        End If

        Me.Cursor = 时钟cur

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        时间 -= 1
        ' If 时间 starts at 0, the first tick closes the form.
        If 时间 < 1 Then Me.Close()
    End Sub

    Private Sub 提醒窗口_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If 出现方式 = 8 Then '定时模式
            For 向上移动计数 As Integer = 0 To 190
                Me.Location = New Point(屏幕宽度 - Me.Width, 屏幕高度 - 向上移动计数)
                Sleep(10) '延时
            Next
        Else
            ' The window moves 1 px left every 10 ms, 201 times in all.
            For 向左移动计数 As Integer = 0 To 200
                Me.Location = New Point(My.Computer.Screen.WorkingArea.Width - 向左移动计数, My.Computer.Screen.WorkingArea.Bottom - Me.Height)
                Sleep(10) '延时
            Next
        End If
    End Sub

End Class
