' Shows a borderless, draggable form for viewing and editing dated memo entries that are stored
' one per line in a GB2312 text file. Load fills the list box from the file and selects the entry
' whose date matches the one in 标签2. Selecting an entry copies its date and memo into the labels
' and text box, and also into 万年历窗口. Each line holds "yyyy年MM月dd日", a space, 标签3's text, then "┃",
' the memo with line breaks stored as vbBack, and a closing "┃". Confirming, or emptying the text
' box of a selected entry, rewrites the whole file from the list box items, but only if the file
' already exists.
Imports System.IO

Public Class 日程备忘设置窗口
    Private Sub 日程备忘设置窗口_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GC.Collect()
        Dim 背景 As Image = Me.BackgroundImage
        ' Detaching the image before disposing it leaves the form with no reference to a disposed
        ' bitmap.
        Me.BackgroundImage = Nothing
        If 背景 IsNot Nothing Then 背景.Dispose()
        Me.Dispose()
    End Sub

    Private Sub 日程备忘设置窗口_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim Mypic As String = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(Mypic) Then
            ' Building the Bitmap from an in-memory copy of the bytes keeps the image file from
            ' staying locked while the form is open.
            Dim myfile As Byte() = File.ReadAllBytes(Mypic)
            Dim mymem As New Bitmap(New IO.MemoryStream(myfile))
            Me.BackgroundImage = mymem
        End If
        标签1.ForeColor = 窗口文字颜色
        标签2.ForeColor = 窗口文字颜色
        标签3.ForeColor = 窗口文字颜色

        If IO.File.Exists(备忘文件路径) Then
            Dim ss2 As String = My.Computer.FileSystem.ReadAllText(备忘文件路径, System.Text.Encoding.GetEncoding("gb2312"))
            ' A trailing CRLF produces a final empty element, which the check below skips.
            Dim L() As String = Split(ss2, vbCrLf)
            For i As Integer = 0 To UBound(L)
                ' A line without "┃" or with an unparsable date throws, and the empty Catch skips
                ' that line.
                Try
                    If L(i) <> "" Then
                        Me.备忘列表框.Items.Add(L(i))
                        ' Formatting 标签2 with "MM" and "dd" adds leading zeros to a single-digit
                        ' month or day, so it matches the stored text before the first space.
                        If Split(L(i), " ")(0) = Format(CDate(标签2.Text), "yyyy年MM月dd日") Then
                            Me.备忘文本框.Text = Split(L(i), "┃")(1).Replace(vbBack, vbCrLf).Replace(vbBack, vbCrLf)
                            Me.备忘列表框.SelectedIndex = i
                        End If
                        ' The previous and next buttons are enabled only when some entry lies
                        ' before or after the displayed date.
                        If CDate(Split(L(i), " ")(0)) < CDate(标签2.Text) Then Me.上一条按钮.Enabled = True
                        If CDate(Split(L(i), " ")(0)) > CDate(标签2.Text) Then Me.下一条按钮.Enabled = True
                    End If
                Catch ex As Exception

                End Try
            Next
        End If
        Me.Cursor = 时钟cur
    End Sub

    Private Sub 日程备忘设置窗口_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ReleaseCapture()
        ' ReleaseCapture followed by WM_NCLBUTTONDOWN (&HA1) with HTCAPTION (2) lets the user drag
        ' the form from any point on its background.
        SendMessageA(Me.Handle, &HA1, 2&, 0&)
    End Sub

    Private Sub 日程备忘设置窗口_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim tmpXp As Integer, tmpYp As Integer
        tmpXp = Me.Location.X
        tmpYp = Me.Location.Y
        ' This clamps the form on screen. For example, with a width of 400 and 屏幕宽度 of 1920, any X
        ' above 1520 is reset to 1520.
        If tmpXp > 屏幕宽度 - Me.Width Then
            tmpXp = 屏幕宽度 - Me.Width
        End If

        If tmpYp > 屏幕高度 - Me.Height Then
            tmpYp = 屏幕高度 - Me.Height
        End If

        If tmpXp < 0 Then
            tmpXp = 0
        End If

        If tmpYp < 0 Then
            tmpYp = 0
        End If

        Me.Location = New Point(tmpXp, tmpYp)
    End Sub
    Private Sub 清除按钮_Click(sender As Object, e As System.EventArgs) Handles 清除按钮.Click
        ' Only the text box is cleared. Its TextChanged handler then removes the selected entry
        ' and rewrites the file.
        If MsgBox("确定要清除本日的日程备忘吗？", vbQuestion + vbYesNo + vbDefaultButton2, "友情提示") = vbYes Then 备忘文本框.Text = ""
    End Sub

    Private Sub 上一条按钮_Click(sender As Object, e As System.EventArgs) Handles 上一条按钮.Click
        If Me.备忘列表框.SelectedIndex = -1 Then
            ' With nothing selected, this scans from the end for the last entry dated before 标签2
            ' and selects it. If none is found, the code after the Sleep leaves the index at -1.
            For i As Integer = Me.备忘列表框.Items.Count - 1 To 0 Step -1

                Try
                    If CDate(Split(Me.备忘列表框.Items(i), " ")(0)) < CDate(Me.标签2.Text) Then
                        Me.备忘列表框.SelectedIndex = i
                        Exit Sub
                    End If
                Catch ex As Exception
                    Continue For
                End Try
                System.Windows.Forms.Application.DoEvents()
            Next
            Sleep(400)
        End If
        If Me.备忘列表框.SelectedIndex > 0 Then Me.备忘列表框.SelectedIndex -= 1
    End Sub

    Private Sub 下一条按钮_Click(sender As Object, e As System.EventArgs) Handles 下一条按钮.Click
        If Me.备忘列表框.SelectedIndex = -1 Then
            ' With nothing selected, this selects the first entry dated after 标签2.
            For i As Integer = 0 To Me.备忘列表框.Items.Count - 1

                Try
                    If CDate(Split(Me.备忘列表框.Items(i), " ")(0)) > CDate(Me.标签2.Text) Then
                        Me.备忘列表框.SelectedIndex = i
                        Exit Sub
                    End If
                Catch ex As Exception
                    Continue For
                End Try
                System.Windows.Forms.Application.DoEvents()
            Next
            Sleep(400)
        End If
        If Me.备忘列表框.SelectedIndex < Me.备忘列表框.Items.Count - 1 Then
            Me.备忘列表框.SelectedIndex += 1
        End If
    End Sub
    Private Sub 确定按钮_Click(sender As Object, e As System.EventArgs) Handles 确定按钮.Click
        If Me.备忘列表框.SelectedIndex <> -1 Then
            ' Dropping CR and turning LF into vbBack keeps a multi-line memo on a single file
            ' line.
            Me.备忘列表框.Items(备忘列表框.SelectedIndex) = Format(CDate(Me.标签2.Text), "yyyy年MM月dd日") & " " & 标签3.Text & "┃" & (Me.备忘文本框.Text).Replace(vbCr, "").Replace(vbLf, vbBack) & "┃"
            If IO.File.Exists(备忘文件路径) Then
                ' The file is truncated, then each item is appended through a new writer. If the
                ' file does not exist, the edit stays only in the list box.
                My.Computer.FileSystem.WriteAllText(备忘文件路径, "", False, System.Text.Encoding.GetEncoding("gb2312"))
                For Each Newstr As Object In 备忘列表框.Items
                    Dim file As System.IO.StreamWriter
                    file = My.Computer.FileSystem.OpenTextFileWriter(备忘文件路径, True, System.Text.Encoding.GetEncoding("gb2312"))
                    file.Write(Newstr & vbCrLf)
                    file.Close()
                Next
            End If
        Else
            ' An empty memo with no selected entry adds nothing.
            If Me.备忘文本框.Text <> "" Then
                Dim m_line As String = Format(CDate(Me.标签2.Text), "yyyy年MM月dd日") & " " & 标签3.Text & "┃" & (Me.备忘文本框.Text).Replace(vbCr, "").Replace(vbLf, vbBack) & "┃"
                Me.备忘列表框.Items.Add(m_line)
                If IO.File.Exists(备忘文件路径) Then
                    My.Computer.FileSystem.WriteAllText(备忘文件路径, "", False, System.Text.Encoding.GetEncoding("gb2312"))
                    For Each Newstr As Object In 备忘列表框.Items
                        Dim file As System.IO.StreamWriter
                        file = My.Computer.FileSystem.OpenTextFileWriter(备忘文件路径, True, System.Text.Encoding.GetEncoding("gb2312"))
                        file.Write(Newstr & vbCrLf)
                        file.Close()
                    Next
                End If
            End If
        End If
        ' Closing runs the FormClosed handler, which disposes the background image.
        Me.Close()
    End Sub

    Private Sub 备忘列表框_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles 备忘列表框.SelectedIndexChanged
        If Me.备忘列表框.SelectedIndex <> -1 Then
            Try
                ' The text before the first "┃" holds the date and the 标签3 text, separated by a
                ' space.
                Dim y As String = Split(Me.备忘列表框.Items(备忘列表框.SelectedIndex), "┃")(0)
                ' This implicit String-to-Date conversion throws on a bad date, leaving the labels
                ' unchanged.
                Dim M_date As Date = Split(y, " ")(0)
                ' The date is shown without leading zeros, unlike the stored form.
                Me.标签2.Text = Format(M_date, "yyyy年M月d日")
                Me.标签3.Text = Split(y, " ")(1)
                Me.备忘文本框.Text = Split(Me.备忘列表框.Items(备忘列表框.SelectedIndex), "┃")(1).Replace(vbBack, vbCrLf).Replace(vbBack, vbCrLf)
                万年历窗口.号数 = M_date.Day
                万年历窗口.号数标签.Text = M_date.Day & "日"
                万年历窗口.月.Text = M_date.Month
                万年历窗口.年.Text = M_date.Year
            Catch ex As Exception

            End Try
        End If
        ' At index -1 with a non-empty list, only the next button is enabled here. With an empty
        ' list, it is disabled.
        If Me.备忘列表框.SelectedIndex = 0 Then
            Me.上一条按钮.Enabled = False
            确定按钮.Focus()
        End If
        If Me.备忘列表框.SelectedIndex > 0 Then
            Me.上一条按钮.Enabled = True
        End If
        If Me.备忘列表框.SelectedIndex < Me.备忘列表框.Items.Count - 1 Then
            Me.下一条按钮.Enabled = True
        End If
        If Me.备忘列表框.SelectedIndex = Me.备忘列表框.Items.Count - 1 Then
            Me.下一条按钮.Enabled = False
            确定按钮.Focus()
        End If
    End Sub

    Private Sub 备忘文本框_TextChanged(sender As System.Object, e As System.EventArgs) Handles 备忘文本框.TextChanged
        ' Removing the selected item resets SelectedIndex to -1, which fires SelectedIndexChanged
        ' before the file is rewritten.
        If 备忘文本框.Text = "" AndAlso 备忘列表框.SelectedIndex <> -1 Then
            备忘列表框.Items.Remove(备忘列表框.SelectedItem)
            If IO.File.Exists(备忘文件路径) Then
                My.Computer.FileSystem.WriteAllText(备忘文件路径, "", False, System.Text.Encoding.GetEncoding("gb2312"))
                For Each Newstr As Object In 备忘列表框.Items
                    Dim file As System.IO.StreamWriter
                    file = My.Computer.FileSystem.OpenTextFileWriter(备忘文件路径, True, System.Text.Encoding.GetEncoding("gb2312"))
                    file.Write(Newstr & vbCrLf)
                    file.Close()
                Next
            End If
        End If
    End Sub

End Class
