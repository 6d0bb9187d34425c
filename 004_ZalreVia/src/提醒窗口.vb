' Shows a reminder popup with the text in 提示语 and closes it after 时间 ticks of Timer1. Callers set
' 时间, 出现方式 and 提示语 before showing it; 出现方式 is 8 unless changed. Load places the form just off
' screen, and Shown slides it into view. Any press on the form, frame or label drags the window,
' and moving it keeps it on screen.
Imports Clock

Public Class 提醒窗口
    Public 时间, 出现方式 As Integer
    Public 提示语 As String

    Private Declare Function AnimateWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Boolean

    Sub New() '提示
        '处理提示事项
        出现方式 = 8
        InitializeComponent()
    End Sub


#Region "初始化"

    Private Sub 提醒窗口_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GC.Collect()
        Dim 背景 As Image = Me.BackgroundImage
        Me.BackgroundImage = Nothing
        If 背景 IsNot Nothing Then 背景.Dispose()
        Me.Dispose()
    End Sub

#End Region

    Private Sub 提醒窗口_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, 框架.MouseDown, 标签1.MouseDown
        ReleaseCapture()
        ' Hands the mouse press to Windows so that it moves the window.
        SendMessageA(Handle, &HA1, 2, 0)
    End Sub

    Private Sub 提醒窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, 框架.MouseMove, 标签1.MouseMove
        Dim XX, YY As Integer
        XX = Location.X
        YY = Location.Y
        ' Keeps the form fully on screen: with 屏幕宽度 1920 and Width 300, any X above 1620 becomes
        ' 1620.
        If XX > 屏幕宽度 - Width Then XX = 屏幕宽度 - Width
        If YY > 屏幕高度 - Height Then YY = 屏幕高度 - Height
        If XX < 0 Then XX = 0
        If YY < 0 Then YY = 0
        Location = New Point(XX, YY)
    End Sub

    Private Sub 提醒窗口_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim 文件 As String = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(文件) Then
            ' Reading the bytes first means the bitmap does not keep the image file open.
            Dim init() As Byte = System.IO.File.ReadAllBytes(文件)
            Dim img As New Bitmap(New System.IO.MemoryStream(init))
            Me.BackgroundImage = img
            标签1.ForeColor = 窗口文字颜色
        Else
            标签1.ForeColor = Color.Turquoise
        End If
        标签1.Text = 提示语
        If 出现方式 = 8 Then
            框架.BackgroundImage = My.Resources.Resource1.定时边框
            ' Mode 8 starts the form just below the bottom edge at the right; other modes start it
            ' past the right edge.
            Location = New Point(屏幕宽度 - Me.Width, 屏幕高度)
        Else
            框架.BackgroundImage = My.Resources.Resource1.日程边框
            Location = New Point(屏幕宽度, My.Computer.Screen.WorkingArea.Bottom - Me.Height)
        End If
        Me.Cursor = 时钟cur
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        时间 -= 1 '判断窗口关闭
        ' Each tick counts down one unit, so a 时间 of 0 or less closes the form on the first tick.
        If 时间 < 1 Then Close()
    End Sub

    Private Sub 提醒窗口_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If 出现方式 = 8 Then
            ' Blocks the UI thread for about 191 steps of 10 ms while raising the form 190 pixels.
            For i As Integer = 0 To 190 Step 1
                Location = New Point(屏幕宽度 - Me.Width, 屏幕高度 - i)
                Sleep(10)
            Next
        Else
            For i As Integer = 0 To 200 Step 1
                Location = New Point(My.Computer.Screen.WorkingArea.Width - i, My.Computer.Screen.WorkingArea.Bottom - Me.Height)
                Sleep(10)
            Next
        End If
    End Sub

End Class
