' Shows a borderless dialog that collects alarm options and packs them into one "┃"-delimited
' string. On confirm, that string is written into the task settings window's data textbox. Load
' applies the configured background image, text colour and cursor. The checkbox handlers enable or
' disable each dependent group of controls, and ringtone index 5 opens a file picker for a custom
' sound. Closing without data resets the task window's selection.
Imports System.IO

Public Class 提醒设置窗口

    Dim 标签6是否绘制 As Boolean

    Private Sub 提醒设置窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' An empty data textbox means the confirm button never wrote alarm data, so the task box
        ' falls back to its first entry.
        If 任务项目设置窗口.任务数据文本框.Text = "" Then 任务项目设置窗口.任务框.SelectedIndex = 0
        GC.Collect()
        Me.BackgroundImage = Nothing
        Me.Dispose()
    End Sub

    Private Sub 提醒设置窗口_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bgpath As String = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(bgpath) Then
            ' The file is read fully into memory so the bitmap is built from a MemoryStream rather
            ' than from an open file handle.
            Dim bgyte As Byte() = File.ReadAllBytes(bgpath)
            Dim img As New System.Drawing.Bitmap(New MemoryStream(bgyte))
            Me.BackgroundImage = img
        End If

        复选框1.ForeColor = 窗口文字颜色
        复选框2.ForeColor = 窗口文字颜色
        复选框3.ForeColor = 窗口文字颜色
        复选框4.ForeColor = 窗口文字颜色
        标签1.ForeColor = 窗口文字颜色
        标签2.ForeColor = 窗口文字颜色
        标签3.ForeColor = 窗口文字颜色
        标签4.ForeColor = 窗口文字颜色
        标签5.ForeColor = 窗口文字颜色

        铃声框.SelectedIndex = 0
        Me.Cursor = 时钟cur
        复选框1.Cursor = 时钟cur
        复选框2.Cursor = 时钟cur
        复选框3.Cursor = 时钟cur
        复选框4.Cursor = 时钟cur
        铃声框.Cursor = 时钟cur
    End Sub

    Private Sub 提醒设置窗口_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown, 框架.MouseDown
        ' Releasing capture and sending WM_NCLBUTTONDOWN (&HA1) with HTCAPTION (2) lets the user
        ' drag the window by pressing anywhere on the form or the frame.
        ReleaseCapture()
        SendMessageA(Me.Handle, &HA1, 2, 0)
    End Sub

    Private Sub 提醒设置窗口_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        Dim X = Me.Location.X
        Dim Y = Me.Location.Y
        ' Keeps the window fully on screen. For example, with a screen width of 1920 and a form
        ' width of 400, X is capped at 1520.
        If X > 屏幕宽度 - Me.Width Then X = 屏幕宽度 - Me.Width
        If Y > 屏幕高度 - Me.Height Then Y = 屏幕高度 - Me.Height
        If X < 0 Then X = 0
        If Y < 0 Then Y = 0
        Me.Location = New Point(X, Y)
    End Sub

    Private Sub 方案框_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 铃声框.SelectedIndexChanged
        ' Index 5 is the custom-file entry, which the preview label cannot play, so the label is
        ' disabled. Cancelling sets the index back to 0, which re-runs this handler through its
        ' Else branch.
        If 铃声框.SelectedIndex = 5 Then
            标签6.Enabled = False
            '更改默认的文件框路径
            OpenFileDialog1.InitialDirectory = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
            OpenFileDialog1.Title = "请选择一个声音文件"
            OpenFileDialog1.Filter = "声音文件|*.wav;*.mid;*.mp3;*.mpga"
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                路径文本框.Text = OpenFileDialog1.FileName
                工具提示控件.SetToolTip(路径文本框.TextBox, 路径文本框.Text)
            Else
                铃声框.SelectedIndex = 0
                路径文本框.Text = "自定义的音频文件"
                工具提示控件.SetToolTip(路径文本框.TextBox, "")
            End If
        Else
            标签6.Enabled = True
            路径文本框.Text = "自定义的音频文件"
            工具提示控件.SetToolTip(路径文本框.TextBox, "")
        End If
    End Sub

    Private Sub 复选框_CheckedChanged(sender As Object, e As EventArgs) Handles 复选框1.CheckedChanged, 复选框2.CheckedChanged, 复选框4.CheckedChanged
        ' The three checkboxes are told apart by TabIndex (148, 149, 150), read late-bound from
        ' the sender.
        Dim tabN As Object = sender.tabindex
        If tabN = 148 Then
            If 复选框1.Checked Then
                铃声框.Enabled = True
                标签1.Enabled = True
                数字框1.Enabled = True
                标签2.Enabled = True
                路径文本框.Enabled = True
                ' The preview label stays disabled while a custom file is chosen, even when the
                ' group is re-enabled.
                If 铃声框.SelectedIndex <> 5 Then
                    标签6.Enabled = True
                End If
            Else
                铃声框.Enabled = False
                标签1.Enabled = False
                数字框1.Enabled = False
                标签2.Enabled = False
                路径文本框.Enabled = False
                标签6.Enabled = False
            End If
        ElseIf tabN = 149 Then
            If 复选框2.Checked Then
                数字框2.Enabled = True
                标签3.Enabled = True
                标签4.Enabled = True
                提示文本框.Enabled = True
            Else
                数字框2.Enabled = False
                标签3.Enabled = False
                标签4.Enabled = False
                提示文本框.Enabled = False
            End If
        ElseIf tabN = 150 Then
            If 复选框4.Checked Then
                数字框3.Enabled = True
                标签5.Enabled = True
            Else
                数字框3.Enabled = False
                标签5.Enabled = False
            End If
        End If
    End Sub

    Private Sub 确定按钮_Click(sender As Object, e As EventArgs) Handles 确定按钮.Click
        Dim 短语 As String
        短语 = 提示文本框.Text
        ' The phrase is cut to 32 characters before validation and saving. The empty check applies
        ' only when 复选框2 is checked.
        If 短语.Length > 32 Then 短语 = Mid(短语, 1, 32)
        If 复选框2.Checked = True Then
            If 短语 = "" Then
                Clock.系统.语音朗读("提示短语不能为空！")
                MsgBox("提示短语不能为空！", MsgBoxStyle.Information, "友情提示")
                提示文本框.Focus()
                Exit Sub
            End If
        End If
        ' Ten fields in a fixed order: the checkbox 1 flag, ringtone text, path, 数字框1, the
        ' checkbox 2 flag, phrase, 数字框2, the checkbox 3 and checkbox 4 flags, and 数字框3. Readers of
        ' this string depend on that order.
        Dim 闹钟数据 As String = (If(复选框1.Checked, 1, 0)) & "┃" & 铃声框.Text & "┃" & 路径文本框.Text & "┃" & 数字框1.Value & "┃" & (If(复选框2.Checked, 1, 0)) & "┃" & 短语 & "┃" & 数字框2.Value & "┃" & (If(复选框3.Checked, 1, 0)) & "┃" & (If(复选框4.Checked, 1, 0)) & "┃" & 数字框3.Value
        任务项目设置窗口.任务数据文本框.Text = 闹钟数据
        Me.Close()
    End Sub

    '恢复空数字
    Protected Sub RecoverNum(s As Object, e As EventArgs)
        Dim c As NumericUpDown = CType(s, NumericUpDown)
        ' A NumericUpDown whose text was cleared still holds its last Value, so leaving the box
        ' restores the displayed number from it.
        If c.Text = "" Then c.Text = c.Value.ToString
    End Sub
    Private Sub 数字框1_Leave(sender As Object, e As EventArgs) Handles 数字框1.Leave, 数字框2.Leave, 数字框3.Leave
        RecoverNum(sender, e)
    End Sub

    Private Sub 标签6_Click(sender As Object, e As EventArgs) Handles 标签6.Click
        ' A preview plays only when no custom file is selected and no chime or sound is already
        ' playing. Index 4 is passed as sound 5, and indices 0 to 3 are passed unchanged.
        If Not 铃声框.SelectedIndex = 5 And Not Clock.系统.是否正在报时 And Not Clock.系统.是否正在播放音效 Then Clock.系统.播放音效(True, IIf(铃声框.SelectedIndex = 4, 5, 铃声框.SelectedIndex), 1)
    End Sub

    Private Sub 标签6_Paint(sender As Object, e As PaintEventArgs) Handles 标签6.Paint
        With e.Graphics
            .SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            ' The hover highlight, a translucent white fill plus a blue border sized to the clip
            ' rectangle, is drawn only while the flag set by MouseEnter is true.
            If 标签6是否绘制 Then
                Using brush As New SolidBrush(Color.FromArgb(32, 255, 255, 255)), pen As New Pen(Color.DodgerBlue)
                    .FillRectangle(brush, 0, 0, 27, 23)
                    e.Graphics.DrawRectangle(pen, e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width - 1, e.ClipRectangle.Height - 1)
                End Using
            End If
        End With
    End Sub

    Private Sub 标签_MouseEnter(sender As Object, e As EventArgs) Handles 标签6.MouseEnter
        标签6是否绘制 = True
        标签6.Refresh()
    End Sub

    Private Sub 标签_MouseLeave(sender As Object, e As EventArgs) Handles 标签6.MouseLeave
        标签6.BorderStyle = BorderStyle.None
        标签6是否绘制 = False
        标签6.Refresh()
    End Sub

    Private Sub 标签6_MouseDown(sender As Object, e As MouseEventArgs) Handles 标签6.MouseDown
        标签6.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub 标签6_MouseUp(sender As Object, e As MouseEventArgs) Handles 标签6.MouseUp
        标签6.BorderStyle = BorderStyle.None
    End Sub

End Class
