''' <summary>
''' Shows a borderless information window that can be dragged from any point and is kept on screen.
''' A left double-click on 标签2 copies its text, and other buttons open the magnifier. On load, the
''' background image and text colours come from the shared configuration.
''' </summary>
Public Class 年节气信息窗口
    Private mConfiguration As New Clock.放大镜

    Private Sub 年节气信息窗口窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        GC.Collect()
        Me.Dispose()
    End Sub

    Private Sub 标签2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles 标签2.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            If Not String.IsNullOrEmpty(标签2.Text) Then Clipboard.SetText(标签2.Text)
        ElseIf Clock.放大镜窗口.counForm = 0 Then
            Me.Cursor = Cursors.Default
            Dim My_窗口实例 As New Clock.放大镜窗口(mConfiguration, Cursor.Position)
            My_窗口实例.ShowDialog()
        End If
    End Sub

    Private Sub 年节气信息窗口窗口_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, 标签2.MouseDown, 框架1.MouseDown
        ReleaseCapture()
        ' &HA1 with 2 is WM_NCLBUTTONDOWN on HTCAPTION, so Windows drags the form as if its title
        ' bar were pressed.
        SendMessageA(CInt(Me.Handle), &HA1, 2, 0)
    End Sub

    Private Sub 年节气信息窗口窗口_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, 标签2.MouseMove, 框架1.MouseMove
        Dim x = Me.Location.X
        Dim y = Me.Location.Y
        ' Right and bottom limits apply before left and top, so a window larger than the screen
        ' ends at 0. With a width of 1920, a window 300 wide at x 1700 moves to 1620.
        If x > 屏幕宽度 - Me.Width Then x = 屏幕宽度 - Me.Width
        If y > 屏幕高度 - Me.Height Then y = 屏幕高度 - Me.Height
        If x < 0 Then x = 0
        If y < 0 Then y = 0
        Me.Location = New Point(x, y)
        Me.Cursor = 时钟cur
    End Sub

    Private Sub 年节气信息窗口窗口_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim bk = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(bk) Then
            ' Building the bitmap from bytes in memory rather than from the path keeps the image
            ' file unlocked.
            Dim file = System.IO.File.ReadAllBytes(bk)
            Dim bmp As New Bitmap(New IO.MemoryStream(file))
            Me.BackgroundImage = bmp
        End If
        标签1.ForeColor = 窗口文字颜色
        标签2.ForeColor = 窗口文字颜色
        框架1.ForeColor = 窗口文字颜色
        Me.Cursor = 时钟cur
    End Sub

    Private Sub 日节气信息窗口窗口_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        Me.Cursor = 时钟cur
    End Sub
End Class
