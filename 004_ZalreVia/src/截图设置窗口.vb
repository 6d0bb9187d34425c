' Collects screenshot settings and writes them as one delimited string into the task data box of
' 任务项目设置窗口. Load applies the configured background image, text colour and cursor. The radio
' buttons pick a capture mode, and one mode lets the user mark a screen rectangle that fills the
' X/Y/W/H boxes. The confirm button packs these values, the quality and the folder into the string
' and closes the form. Closing resets the task combo to index 0 if no data was written, then frees
' the background and the two fonts that the hover handlers share.
Partial Public Class 截图设置窗口
    Private Sub 截图设置窗口_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim 当前背景图片 As String = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(当前背景图片) Then
            Dim bmppicture As Bitmap
            Dim bytes As Byte()

            ' Building the bitmap from bytes in memory, not from the path, keeps the image file
            ' from staying locked while the form shows it.
            bytes = System.IO.File.ReadAllBytes(当前背景图片)
            bmppicture = New Bitmap(New System.IO.MemoryStream(bytes))
            Me.BackgroundImage = bmppicture
        End If
        单选框1.ForeColor = 窗口文字颜色
        单选框2.ForeColor = 窗口文字颜色
        单选框3.ForeColor = 窗口文字颜色
        标签2.ForeColor = 窗口文字颜色
        标签3.ForeColor = 窗口文字颜色
        标签4.ForeColor = 窗口文字颜色
        左X标签.ForeColor = 窗口文字颜色
        左Y标签.ForeColor = 窗口文字颜色
        右X标签.ForeColor = 窗口文字颜色
        右Y标签.ForeColor = 窗口文字颜色
        鼠标实时位置标签.ForeColor = 窗口文字颜色
        文本框1.Text = Application.StartupPath
        Me.Cursor = 时钟cur
        单选框1.Cursor = 时钟cur
        单选框2.Cursor = 时钟cur
        单选框3.Cursor = 时钟cur
    End Sub

    Private Sub 截图设置窗口_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If 任务项目设置窗口.任务数据文本框.Text = "" Then
            任务项目设置窗口.任务框.SelectedIndex = 0
        End If
        GC.Collect()
        ' The image is detached before it is disposed, so the form never paints a disposed image.
        Dim 背景 As Image = Me.BackgroundImage
        Me.BackgroundImage = Nothing
        If 背景 IsNot Nothing Then 背景.Dispose()
        Dispose()
        下划线字体.Dispose()
        常规字体.Dispose()
    End Sub


    Private Sub 确定按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定按钮.Click
        Try
            Dim 截图信息 As String
            Dim 模式 As Int32 = 1
            ' Mode is 1 or 2 for the first two buttons and 3 otherwise. For example, mode 2 with
            ' X=10, Y=20, W=300, H=200, quality 80 and folder C:\shots gives
            ' "2┃10|20|300|200|80|┃C:\shots".
            If 单选框1.Checked Then
                模式 = 1
            ElseIf 单选框2.Checked Then
                模式 = 2
            Else
                模式 = 3
            End If
            截图信息 = 模式 & "┃" & X文本框.Value & "|" & Y文本框.Value & "|" & W文本框.Value & "|" & H文本框.Value & "|" & _
                清晰度框.Value & "|" & "┃" & 文本框1.Text
            任务项目设置窗口.任务数据文本框.Text = 截图信息
            ' Closing raises FormClosed, which now finds the data box filled and keeps the task
            ' selection.
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' If the user empties a NumericUpDown, this puts its retained Value back as text, so the box
    ''' is not left blank.
    ''' </summary>
    Protected Sub RecoverNum(ByVal s As System.Object, ByVal e As System.EventArgs)
        Dim nud As NumericUpDown = CType(s, NumericUpDown)
        If nud.Text = "" Then
            nud.Text = nud.Value.ToString()
        End If
    End Sub

    Private Sub 起始年份框_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清晰度框.Leave
        RecoverNum(sender, e)
    End Sub

    Private Sub 标签2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 标签2.Click
        浏览路径控件.Description = "请选择保存截图信息的目录"

        Dim dr As DialogResult = 浏览路径控件.ShowDialog()
        If dr = Windows.Forms.DialogResult.OK Then
            文本框1.Text = 浏览路径控件.SelectedPath '控件.Text就是所选择的文件夹
        End If
    End Sub

    Dim 保存标签是否绘制 As Boolean
    Dim 下划线字体 As New Font("微软雅黑", 9, FontStyle.Underline)
    Dim 常规字体 As New Font("微软雅黑", 9, FontStyle.Regular)
    Private Sub 标签2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 标签2.MouseEnter
        标签2.Font = 下划线字体
        保存标签是否绘制 = True
        标签2.Refresh()
    End Sub


    Private Sub 标签2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 标签2.MouseLeave
        标签2.Font = 常规字体
        保存标签是否绘制 = False
        标签2.Refresh()
    End Sub

    Private Sub 标签2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles 标签2.Paint
        Dim g As Graphics = e.Graphics

        If 保存标签是否绘制 Then
            ' While the pointer hovers, a grey overlay at alpha 64 covers a 78x16 area. Refresh in
            ' the enter and leave handlers triggers this repaint.
            Using brush As New SolidBrush(Color.FromArgb(64, 128, 128, 128))
                g.FillRectangle(brush, 0, 0, 78, 16)
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Shows the live screen coordinates of the cursor, which helps the user pick region values.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        鼠标实时位置标签.Text = "X=" & System.Windows.Forms.Cursor.Position.X & "  Y=" & System.Windows.Forms.Cursor.Position.Y
    End Sub

    Private Sub 单选框_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 单选框1.Click, 单选框2.Click, 单选框3.Click
        ' The mode is the clicked button's TabIndex, read late-bound. 208 and 210 hide the region
        ' frame and zero the region, and 209 shows it.
        Dim 模式 = sender.tabindex
        If 模式 = 208 Or 模式 = 210 Then
            框架2.Visible = False
            X文本框.Value = 0
            Y文本框.Value = 0
            W文本框.Value = 0
            H文本框.Value = 0
        ElseIf 模式 = 209 Then
            框架2.Visible = True
            Sleep(100)
            ' The four numeric boxes are passed in, so the confirm handler reads whatever values
            ' they hold afterwards.
            Clock.屏幕.画矩形(窗口文字颜色, X文本框, Y文本框, W文本框, H文本框)

        End If


    End Sub

    Dim 是否开始 As Boolean
    Private Sub 标签3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 标签3.MouseDown
        是否开始 = True
    End Sub
    Private Sub 标签3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 标签3.MouseUp
        是否开始 = False
    End Sub
#Region "移动窗口"
    Dim lastMousePosition As Point = Point.Empty
    Private Sub 截图设置窗口_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, 框架1.MouseDown
        ' Releasing capture and sending WM_NCLBUTTONDOWN (&HA1) with HTCAPTION (2) lets Windows
        ' drag the form as if by its title bar.
        ReleaseCapture()
        SendMessageA(Me.Handle, &HA1, 2, 0&)
    End Sub

    Private Sub 截图设置窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, 框架1.MouseMove
        ' The location is clamped to the screen. For example, with a screen width of 1920, a form
        ' width of 400 and x=1700, x becomes 1520, and negative values become 0.
        Dim x = Me.Location.X
        Dim y = Me.Location.Y
        If x > 屏幕宽度 - Me.Width Then
            x = 屏幕宽度 - Me.Width
        End If
        If y > 屏幕高度 - Me.Height Then
            y = 屏幕高度 - Me.Height
        End If
        If x < 0 Then
            x = 0
        End If
        If y < 0 Then
            y = 0
        End If
        Me.Location = New Point(x, y)
    End Sub
#End Region
End Class
