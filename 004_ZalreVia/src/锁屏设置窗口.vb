Imports Clock.程序
Imports Clock.图形图像
Imports Clock.密法

Public Class 锁屏设置窗口
    ''' <summary>
    ''' Set to True on mouse enter and False on mouse leave of 标签14, and read by its Paint handler
    ''' to decide whether to draw the hover highlight.
    ''' </summary>
    Private 保存标签是否绘制 As Boolean       '记录非选中标签是否绘制

    Private Sub 锁屏设置窗口_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' When the settings window is not open, this form was opened from the task editor, so an
        ' empty task data box on close (for example, closed without confirming) resets the task
        ' choice to index 0.
        If 设置窗口是否打开 = False Then
            If 任务项目设置窗口.任务数据文本框.Text = "" Then 任务项目设置窗口.任务框.SelectedIndex = 0       '没有设置内容，将任务改为空白
        End If
        GC.Collect()
        ' Clears the background bitmap before the form is disposed.
        Me.BackgroundImage = Nothing
        Me.Dispose()
    End Sub

    Private Sub 锁屏设置窗口_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Releasing capture and then sending WM_NCLBUTTONDOWN (&HA1) with HTCAPTION (2) makes
        ' Windows treat a press anywhere on the form as a title-bar drag.
        ReleaseCapture()
        SendMessageA(Me.Handle, &HA1, 2, 0)
    End Sub

    Private Sub 锁屏设置窗口_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bgPath As String = 读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If 文件是否为图片(bgPath) Then
            ' Reading the bytes and decoding them from a MemoryStream keeps the Bitmap from
            ' holding the image file open.
            Dim b As Byte() = System.IO.File.ReadAllBytes(bgPath)
            Dim img As New Bitmap(New System.IO.MemoryStream(b))
            Me.BackgroundImage = img
        End If

        Me.标签12.ForeColor = 窗口文字颜色
        Me.标签13.ForeColor = 窗口文字颜色
        Me.标签14.ForeColor = 窗口文字颜色
        Me.复选框1.ForeColor = 窗口文字颜色
        Me.单选框1.ForeColor = 窗口文字颜色
        Me.单选框2.ForeColor = 窗口文字颜色
        Me.单选框3.ForeColor = 窗口文字颜色

        ' The saved value is pipe-separated: prompt, password encrypted with key 888, image path,
        ' a 1/0 flag, style 1/2/3, radius and count, in that order. Every field below re-reads and
        ' re-splits the INI entry.
        If 设置窗口是否打开 AndAlso 读INI("系统配置", "锁屏设置", "", 配置文件路径) <> "" Then
            提示文本框.Text = Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(0)
            密码文本框.Text = 解密(Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(1), 888)
            图片路径文本框.Text = Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(2)
            复选框1.Checked = Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(3)
            ' Any style value other than 1 or 2 selects the third option.
            If Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(4) = 1 Then
                单选框1.Checked = True
            ElseIf Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(4) = 2 Then
                单选框2.Checked = True
            Else
                单选框3.Checked = True
            End If
            半径框.Value = Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(5)
            数量框.Value = Split(读INI("系统配置", "锁屏设置", "", 配置文件路径), "|")(6)
        End If

        ' The form and the check and radio boxes share the same cursor.
        Me.Cursor = 时钟cur
        复选框1.Cursor = 时钟cur
        单选框1.Cursor = 时钟cur
        单选框2.Cursor = 时钟cur
        单选框3.Cursor = 时钟cur
    End Sub

    ''' <summary>
    ''' Runs on every mouse move, pulling the window back so it stays fully on screen; the right and
    ''' bottom edges are clamped first, then the left and top.
    ''' </summary>
    Private Sub 锁屏设置窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim xAxis As Integer = Me.Location.X
        Dim yAxis As Integer = Me.Location.Y
        If xAxis > 屏幕宽度 - Me.Width Then xAxis = 屏幕宽度 - Me.Width
        If yAxis > 屏幕高度 - Me.Height Then yAxis = 屏幕高度 - Me.Height
        If xAxis < 0 Then xAxis = 0
        If yAxis < 0 Then yAxis = 0
        Me.Location = New Point(xAxis, yAxis)
    End Sub

    Private Sub 确定按钮_Click(sender As Object, e As EventArgs) Handles 确定按钮.Click
        ' Written into the fourth field as 1 or 0.
        Dim Speed As Integer = If(复选框1.Checked, 1, 0)
        ' Starts at 3, and the checked radio button overrides it.
        Dim Style As Integer = 3
        Dim 提示字符串 As String

        提示字符串 = 提示文本框.Text
        ' Mid is 1-based, so a 40-character prompt keeps characters 1 through 32.
        If 提示字符串.Length > 32 Then
            提示字符串 = Mid(提示字符串, 1, 32)
        End If
        If 单选框1.Checked Then Style = 1
        If 单选框2.Checked Then Style = 2
        If 单选框3.Checked Then Style = 3
        ' Saving to the INI uses "|" separators with a trailing "|". Saving to the task data box
        ' uses "┃" separators with no trailing separator.
        If 设置窗口是否打开 Then      '设置窗口打开了
            写INI("系统配置", "锁屏设置", 提示字符串 & "|" & 加密(密码文本框.Text, 888) & "|" & 图片路径文本框.Text & "|" & Speed & "|" & Style & "|" & 半径框.Value & "|" & 数量框.Value & "|", 配置文件路径)
        Else    '设置窗口已关闭
            任务项目设置窗口.任务数据文本框.Text = 提示字符串 & "┃" & 加密(密码文本框.Text, 888) & "┃" & 图片路径文本框.Text & "┃" & Speed & "┃" & Style & "┃" & 半径框.Value & "┃" & 数量框.Value
            If 任务项目设置窗口.任务数据文本框.Text = "" Then 任务项目设置窗口.任务框.SelectedIndex = 0       '没有设置内容，将任务改为空白
        End If
        Me.Close()
    End Sub

    Private Sub 复选框1_CheckedChanged(sender As Object, e As EventArgs) Handles 复选框1.CheckedChanged
        If 复选框1.Checked Then
            单选框1.Enabled = True
            单选框2.Enabled = True
            单选框3.Enabled = True
            ' Radius and count stay disabled while style 1 is selected, even after the options are
            ' re-enabled.
            If 单选框1.Checked = False Then
                半径框.Enabled = True
                数量框.Enabled = True
            End If
        Else
            单选框1.Enabled = False
            单选框2.Enabled = False
            单选框3.Enabled = False
            半径框.Enabled = False
            数量框.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Style 1 does not use the radius or count values.
    ''' </summary>
    Private Sub 单选框1_CheckedChanged(sender As Object, e As EventArgs) Handles 单选框1.CheckedChanged
        If 单选框1.Checked Then
            半径框.Enabled = False
            数量框.Enabled = False
        Else
            半径框.Enabled = True
            数量框.Enabled = True
        End If
    End Sub

    Private Sub 标签14_Click(sender As Object, e As EventArgs) Handles 标签14.Click
        OpenFileDialog1.InitialDirectory = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
        OpenFileDialog1.Title = "请选择锁定屏幕的背景图片"
        ' Clearing FileName keeps a previous pick from appearing as the default.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "图片文件(*.jpg, *.jpeg,*.png,*.bmp,*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        ' The path box changes only when the dialog returns OK.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            图片路径文本框.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub 标签14_MouseEnter(sender As Object, e As EventArgs) Handles 标签14.MouseEnter
        标签14.Font = New Font("微软雅黑", 9, FontStyle.Underline)
        保存标签是否绘制 = True
        标签14.Refresh()
    End Sub

    Private Sub 标签14_MouseLeave(sender As Object, e As EventArgs) Handles 标签14.MouseLeave
        标签14.Font = New Font("微软雅黑", 9, FontStyle.Regular)
        保存标签是否绘制 = False
        标签14.Refresh()
    End Sub

    ''' <summary>
    ''' Refresh in the enter and leave handlers forces this repaint.
    ''' </summary>
    Private Sub 标签14_Paint(sender As Object, e As PaintEventArgs) Handles 标签14.Paint
        Dim MybGrephics As Graphics = e.Graphics
        Dim mySolidBrush2 As SolidBrush
        If 保存标签是否绘制 Then
            mySolidBrush2 = New SolidBrush(Color.FromArgb(64, 128, 128, 128))
            ' Draws a gray rectangle at alpha 64/255 over the top-left 54×16 pixels of the label,
            ' on top of its normal drawing.
            MybGrephics.FillRectangle(mySolidBrush2, 0, 0, 54, 16)
            mySolidBrush2.Dispose()
        End If
    End Sub
End Class
