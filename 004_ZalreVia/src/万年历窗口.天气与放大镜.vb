' Handles mouse, paint and click events for the labels and buttons of 万年历窗口 and opens its dialogs.
' The labels share MouseDown, MouseUp, MouseEnter and MouseLeave handlers, which pick the label by
' its TabIndex: 100 to 103 for the three weather labels and 切换标签, and 106 for 放大镜标签. MouseDown and
' MouseUp toggle a Fixed3D border to give a pressed look. MouseEnter and MouseLeave set the 是否绘制
' flags and force a repaint, so Paint handlers such as 放大镜标签_Paint can draw a hover highlight from
' those flags. The form cursor is 时钟cur everywhere except over 放大镜标签.
Imports System.Drawing
Imports System.Windows.Forms
Imports SharpSxwnl
Imports Clock
Partial Public Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm

    ''' <summary>
    ''' Only a left click acts: it asks the shell to open 三天气地址 with the form's handle as owner.
    ''' </summary>
    Private Sub 天气标签单击_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 今天天气标签.Click, 明天天气标签.Click, 后天天气标签.Click
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ShellExecute(Me.Handle, "Open", 三天气地址, Nothing, Nothing, 5)
        End If
    End Sub
    ''' <summary>
    ''' sender.tabindex is resolved late-bound, so each label must keep its designer TabIndex; a
    ''' changed TabIndex silently stops that label from reacting.
    ''' </summary>
    Private Sub 标签_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 今天天气标签.MouseDown, 明天天气标签.MouseDown, 后天天气标签.MouseDown, 切换标签.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Select Case sender.tabindex
                Case 100
                    Me.今天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                Case 101
                    Me.明天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                Case 102
                    Me.后天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                Case 103
                    Me.切换标签.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Unlike MouseDown this ignores which button was released, so any release flattens the border.
    ''' </summary>
    Private Sub 标签_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 今天天气标签.MouseUp, 明天天气标签.MouseUp, 后天天气标签.MouseUp, 切换标签.MouseUp
        Select Case sender.tabindex
            Case 100
                Me.今天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.None
            Case 101
                Me.明天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.None
            Case 102
                Me.后天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.None
            Case 103
                Me.切换标签.BorderStyle = System.Windows.Forms.BorderStyle.None
        End Select
    End Sub
    ''' <summary>
    ''' Refresh repaints at once rather than queueing an Invalidate, so the Paint handler sees the
    ''' new flag straight away; 放大镜标签 (106) gets only the highlight and never a pressed border.
    ''' </summary>
    Private Sub 标签_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 今天天气标签.MouseEnter, 明天天气标签.MouseEnter, 后天天气标签.MouseEnter, 切换标签.MouseEnter, 放大镜标签.MouseEnter
        Select Case sender.tabindex
            Case 100
                今天标签是否绘制 = True
                Me.今天天气标签.Refresh()
            Case 101
                明天标签是否绘制 = True
                Me.明天天气标签.Refresh()
            Case 102
                后天标签是否绘制 = True
                Me.后天天气标签.Refresh()
            Case 103
                切换标签是否绘制 = True
                Me.切换标签.Refresh()
            Case 106
                放大镜标签是否绘制 = True
                Me.放大镜标签.Refresh()
        End Select
    End Sub
    ''' <summary>
    ''' Besides clearing the hover flag, the border is reset here too, so a label left while still
    ''' pressed does not stay sunken.
    ''' </summary>
    Private Sub 标签_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 今天天气标签.MouseLeave, 明天天气标签.MouseLeave, 后天天气标签.MouseLeave, 切换标签.MouseLeave, 放大镜标签.MouseLeave
        Select Case sender.tabindex
            Case 100
                今天标签是否绘制 = False
                Me.今天天气标签.Refresh()
                Me.今天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.None
            Case 101
                明天标签是否绘制 = False
                Me.明天天气标签.Refresh()
                Me.明天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.None
            Case 102
                后天标签是否绘制 = False
                Me.后天天气标签.Refresh()
                Me.后天天气标签.BorderStyle = System.Windows.Forms.BorderStyle.None
            Case 103
                切换标签是否绘制 = False
                Me.切换标签.Refresh()
                Me.切换标签.BorderStyle = System.Windows.Forms.BorderStyle.None
            Case 106
                放大镜标签是否绘制 = False
                Me.放大镜标签.Refresh()
        End Select
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        ' The label's client rectangle goes to screen coordinates and then to form client
        ' coordinates, so it can be tested against e.X and e.Y, which are form coordinates.
        If Me.RectangleToClient(放大镜标签.RectangleToScreen(放大镜标签.ClientRectangle)).Contains(e.X, e.Y) Then
            Me.Cursor = Cursors.Default
            Return
        End If
        ' MyBase.OnMouseMove raises the form's MouseMove event, so returning early above keeps
        ' 万年历窗口_MouseMove from putting 时钟cur back over the label.
        MyBase.OnMouseMove(e)
    End Sub
    Private Sub 放大镜标签_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 放大镜标签.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The window only opens while 放大镜窗口.counForm is zero, and ShowDialog blocks this form
            ' until the magnifier closes.
            If 放大镜窗口.counForm = 0 Then
                Me.Cursor = Cursors.Default
                Dim Formd As New 放大镜窗口(Me.mConfiguration, Cursor.Position)
                Formd.ShowDialog()
            End If
        End If
    End Sub
    Private Sub 放大镜标签_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles 放大镜标签.Paint
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' This second assignment replaces the AntiAlias set just above, so HighQuality is the mode
        ' in effect.
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        If 放大镜标签是否绘制 Then
            ' Alpha 32 of 255 gives a faint white highlight over the 30 by 27 icon area.
            ' Width and height are reduced by one so the right and bottom edges stay inside the
            ' area drawn.
            Using mySolidBrush As New SolidBrush(Color.FromArgb(32, 255, 255, 255)), borderPen As New Pen(Color.DodgerBlue)
                g.FillRectangle(mySolidBrush, 0, 0, 30, 27)
                e.Graphics.DrawRectangle(borderPen, 0, 0, 放大镜标签.ClientSize.Width - 1, 放大镜标签.ClientSize.Height - 1)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Dispose runs only after the modal dialog returns, so the window's resources are released
    ''' each time it is closed.
    ''' </summary>
    Private Sub 设置按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 设置按钮.Click
        万年历设置窗口.ShowDialog()
        万年历设置窗口.Dispose()
    End Sub

    Private Sub 节日标签_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 节日标签.Click
        ' Speech is requested only when the label shows text; what is spoken comes from 节日号, not
        ' from the label text.
        If Not 节日标签.Text = "" Then
            系统.语音朗读(节日号)
        End If
    End Sub

    Private Sub 实时温度标签_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles 实时温度标签.Paint
        ' The INI value is read again on every repaint. Only its first "|" field is drawn; for a
        ' value such as "23|x" that is "23", and a missing key yields an empty string, so nothing
        ' is drawn.
        If 获取天气信息是否成功 Then
            Dim 实时温度 As String
            实时温度 = 程序.读INI("系统配置", "现在天气实况", "", 配置文件路径)

            Dim g As Graphics = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            ' The font is created and disposed on each paint, while the 温度颜色 brush is used here
            ' but not disposed here.
            Using 温度字体 As New Drawing.Font("微软雅黑", 21.75!, FontStyle.Regular)
                g.DrawString(Split(实时温度, "|")(0), 温度字体, 温度颜色, 2.0F, 0.0F)
            End Using

        End If
    End Sub

    ''' <summary>
    ''' 年份, 月份 and 号数 are parsed with Integer.Parse, which throws on any non-numeric text. The loop
    ''' then reports the current, previous and next 节气 in that order.
    ''' </summary>
    Private Sub 日期节气_Click(sender As Object, e As EventArgs)
        Dim ob As New OB()
        ob.y = Integer.Parse(年份)
        ob.m = Integer.Parse(月份)
        ob.d = Integer.Parse(号数)
        Dim ty As CalcJieQiType = CalcJieQiType.农历日期变化时刻也计算节气
        lun.CalcJieQiInfo(ob, ty)
        Dim sb As New System.Text.StringBuilder()
        Dim info As JieQiInfo = Nothing
        For i As Integer = 0 To 2
            Select Case i
                Case 0
                    info = ob.ThisJieQi
                    sb.AppendLine("----------所属节气信息----------")
                Case 1
                    info = ob.PreviousJieQi
                    sb.AppendLine("<---------前一节气信息----------")
                Case Else
                    info = ob.NextJieQi
                    sb.AppendLine("----------下一节气信息--------->")
            End Select
            sb.AppendLine("节气名称: " + info.Name)
            sb.AppendLine("月建名称: " + info.YueJian)
            sb.AppendLine("节或气  : " + If(info.JieOrQi = True, "节", "气"))
            sb.AppendLine("交节时间: " + info.Time)
            ' Substring(0, 11) keeps the first 11 characters and throws if HistoricalTime is
            ' shorter than that.
            sb.AppendLine("实历交节: " + info.HistoricalTime.Substring(0, 11))
            ' A day count is shown only when DifferentTime is True; otherwise the text is "无".
            sb.AppendLine("交节差异: " + If(info.DifferentTime = True, info.DayDifference & " 天", "无"))
            sb.AppendLine()
        Next

        日节气信息窗口.标签2.Text = sb.ToString()
        日节气信息窗口.ShowDialog()

    End Sub
    ''' <summary>
    ''' A year-to-Ayear result of -10000 ends the call silently. Otherwise the year moves by dy, for
    ''' example from 2023 to 2024 when dy is 1, and is written back to 年 before both nianLi strings
    ''' are shown. Results below -4712 stop with a message instead.
    ''' </summary>
    Private Sub getNianLi(ByVal dy As Integer)
        Dim t As Double = LunarHelper.year2Ayear(年.Text)
        If t = -10000 Then
            Return
        End If
        t += dy
        If t < -4712 Then
            MessageBox.Show("到底了")
            Return
        End If
        年.Text = LunarHelper.Ayear2year(t)
        MsgBox(lun.nianLiHTML(t) & vbCrLf & lun.nianLi2HTML(t))
    End Sub

    ''' <summary>
    ''' MouseMove and MouseEnter both set 时钟cur, so it comes back whenever the pointer re-enters or
    ''' moves outside 放大镜标签.
    ''' </summary>
    Private Sub 万年历窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Me.Cursor = 时钟cur
    End Sub
    Private Sub 万年历窗口_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        Me.Cursor = 时钟cur
    End Sub
End Class
