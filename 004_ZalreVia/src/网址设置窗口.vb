' Lets the user enter a web address for a task: confirming validates the text and, if it passes,
' copies it into the task settings form's data box and closes. On close, an empty data box resets
' the task selector to its first entry, and the background image is released.
Imports System.IO
Imports System.Text.RegularExpressions
Public Class 网址设置窗口

    Private Sub 网址设置窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If 任务项目设置窗口.任务数据文本框.Text = "" Then 任务项目设置窗口.任务框.SelectedIndex = 0
        GC.Collect()
        If Me.BackgroundImage IsNot Nothing Then Me.BackgroundImage.Dispose()
        Me.BackgroundImage = Nothing
        Dispose()
    End Sub

    Private Sub 网址设置窗口_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim 背景图片 = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(背景图片) Then
            ' The file is read into memory first, so the bitmap does not keep the image file
            ' locked.
            Dim bytes As Byte() = File.ReadAllBytes(背景图片)
            Dim bt As New Bitmap(New MemoryStream(bytes))
            Me.BackgroundImage = bt
        End If
        标签.ForeColor = 窗口文字颜色
        Cursor = 时钟cur
    End Sub
    Private Sub 网址设置窗口_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, 框架.MouseDown
        ReleaseCapture()
        ' Sends a caption mouse-down, so dragging the form or its frame moves the window.
        SendMessageA(Handle, &HA1, 2, 0)
    End Sub

    Private Sub 确定按钮_Click(sender As Object, e As EventArgs) Handles 确定按钮.Click


        If 是否网址(文本框1.Text) Then
            任务项目设置窗口.任务数据文本框.Text = 文本框1.Text
            Me.Close()
        Else
            文本框1.Text = ""
            MsgBox("请输入正确的URL地址", MsgBoxStyle.Information, "京鼎石英钟")
            文本框1.Focus()
        End If

    End Sub
    Private Sub 取消按钮_Click(sender As Object, e As EventArgs) Handles 取消按钮.Click
        Me.Close()
    End Sub

    ''' <summary> 
    ''' 是否是网址 
    ''' </summary> 
    Public Shared Function 是否网址(ByVal strTmp As String) As Boolean
        Try
            Dim r As Regex = New Regex("^(?<![\w@]+)((http|https)://)?(www.)?[a-z0-9\.\-]+(\.(com|net|cn|com\.cn|com\.net|net\.cn))(/[^\s\n]*)?$")
            ' Anchored: the whole text must match, so "see abc.com now" fails.
            Return r.IsMatch(strTmp)
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
