' Lets the user drag the window by its body, 标签2 or 框架1, and keeps it inside the screen as the
' mouse moves over it. On load it applies the configured background picture and text colour, and
' double-clicking 标签2 copies its text or opens a modal 放大镜窗口.
Imports System.IO
Imports Clock
Imports SkinForm.CCWin

Public Class 日节气信息窗口
    Inherits MainForm
    ''' <summary>
    ''' Kept for the form's life and passed to each 放大镜窗口 opened here.
    ''' </summary>
    Private mConfiguration As 放大镜 = New 放大镜()
    Private Sub 日节气信息窗口窗口_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        GC.Collect()
        Me.Dispose()
    End Sub

    Private Sub 日节气信息窗口窗口_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, 标签2.MouseDown, 框架1.MouseDown
        ReleaseCapture()
        ' Sending WM_NCLBUTTONDOWN with HTCAPTION (2) turns the press into a title-bar drag.
        SendMessageA(CInt(Handle), &HA1, 2, 0)
    End Sub

    Private Sub 日节气信息窗口窗口_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, 标签2.MouseMove, 框架1.MouseMove
        Dim points, pointe As Integer
        points = Location.X
        pointe = Location.Y
        ' Right and bottom are clamped first, so a window wider than the screen ends at 0.
        If points > 屏幕宽度 - Width Then points = 屏幕宽度 - Width
        If pointe > 屏幕高度 - Height Then pointe = 屏幕高度 - Height
        If points < 0 Then points = 0
        If pointe < 0 Then pointe = 0
        Location = New Point(points, pointe)
        Cursor = 时钟cur
    End Sub

    Private Sub 日节气信息窗口窗口_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim picUrl As String = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(picUrl) Then
            ' Reading the bytes first leaves the file closed while the image is shown.
            Dim bytes As Byte() = File.ReadAllBytes(picUrl)
            Dim b As Bitmap = New Bitmap(New MemoryStream(bytes))
            BackgroundImage = b
        End If
        标签1.ForeColor = 窗口文字颜色
        标签2.ForeColor = 窗口文字颜色
        Cursor = 时钟cur
    End Sub

    Private Sub 标签2_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles 标签2.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            If Not String.IsNullOrEmpty(标签2.Text) Then Clipboard.SetText(标签2.Text)
        ElseIf 放大镜窗口.counForm = 0 Then
            Cursor = Cursors.Default
            Dim PF As 放大镜窗口 = New Clock.放大镜窗口(mConfiguration, Cursor.Position)
            PF.ShowDialog()
        End If
    End Sub

    Private Sub 日节气信息窗口窗口_MouseEnter(sender As Object, e As System.EventArgs) Handles MyBase.MouseEnter
        Cursor = 时钟cur
    End Sub

End Class
