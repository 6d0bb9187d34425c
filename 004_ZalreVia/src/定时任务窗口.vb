' Manages the list of timed tasks kept in a gb2312 text file, one task per line with fields joined
' by a separator character. On load it applies the configured background image and the
' hourly-reminder setting, then fills two parallel controls: 定时列表框 holds each full line and 任务表格框
' shows two of its fields, in the same order. Deleting and clearing rewrite the file and then
' reload both controls, and they also refresh 主窗口.项目全称. While the form is open, 定时窗口是否打开 is True
' and the main window's context menus are removed; closing the form undoes both.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Media
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports Clock.图形图像
Imports Clock.程序
Imports Clock.系统
Imports SkinForm.CCWin.CSkin

Public Class 定时任务窗口

    ''' <summary>
    ''' Restores the menus that Load cleared, so the main window is without a context menu only
    ''' while this form is open.
    ''' </summary>
    Private Sub 定时设置窗口_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        定时窗口是否打开 = False
        主窗口.ContextMenuStrip = 主窗口.菜单
        主窗口.通知栏提示.ContextMenuStrip = 主窗口.菜单
        GC.Collect()
        BackgroundImage = Nothing
        Dispose()
    End Sub

    Private Sub 定时设置窗口_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        定时窗口是否打开 = True
        ' The default is empty when the key is missing, and 文件是否为图片 decides whether anything is
        ' loaded.
        Dim 背景图片 As String = 读INI("系统配置", "窗口背景图片", "", 配置文件路径)

        If 文件是否为图片(背景图片) Then
            ' The bitmap is built from bytes held in memory rather than from the file path.
            dim abc as byte() = system.io.file.readallbytes(背景图片)
            Dim 背景位图 As New Bitmap(New MemoryStream(abc))
            BackgroundImage = 背景位图
        End If

        复选框1.ForeColor = 窗口文字颜色
        标签1.ForeColor = 窗口文字颜色
        复选框1.Checked = 读INI("系统配置", "整点提醒", "", 配置文件路径)

        主窗口.ContextMenuStrip = Nothing
        主窗口.通知栏提示.ContextMenuStrip = Nothing
        定时列表框加载任务项目()
        Me.Cursor = 时钟cur
        任务表格框.Cursor = 时钟cur
        复选框1.Cursor = 时钟cur
    End Sub


    Private Sub 定时任务窗口_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Releases mouse capture and then passes the press to this window's handle through
        ' SendMessageA.
        Call ReleaseCapture()
        Call SendMessageA(CInt(Me.Handle), 161, 2, 0)
    End Sub

    Private Sub 定时任务窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Keeps the whole form on screen. For example, with 屏幕宽度 1920, a form 400 wide and X at
        ' 1600, X is clamped to 1520, and negative positions become 0.
        Dim FormLoc As Point, x As Integer, y As Integer
        x = Me.Location.X
        y = Me.Location.Y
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
        FormLoc = New Point(x, y)
        Me.Location = FormLoc
    End Sub
    ''' <summary>
    ''' Reloads both controls only when the task file exists; otherwise they keep their current
    ''' items.
    ''' </summary>
    Public Sub 定时列表框加载任务项目()
        Try
            If File.Exists(定时文件路径) Then
                定时列表框.Items.Clear()
                任务表格框.Items.Clear()
                Dim sr As String
                Dim i As Integer

                ' The encoding must match the gb2312 writes in the delete and clear handlers.
                sr = My.Computer.FileSystem.ReadAllText(定时文件路径, System.Text.Encoding.GetEncoding("gb2312"))
                主窗口.项目全称 = Split(sr, vbCrLf)
                For i = 0 To UBound(主窗口.项目全称)
                    ' Skips blank entries, such as the one after a trailing line break.
                    If 主窗口.项目全称(i) <> "" Then
                        定时列表框.Items.Add(主窗口.项目全称(i))
                        Dim li As New ListViewItem()
                        ' Shows field 1 as the text and field 4 as a subitem. A line with fewer
                        ' than five fields throws, and the empty Catch then stops loading the
                        ' remaining lines.
                        li.Text = Split(主窗口.项目全称(i), ChrW(&H2503))(1)
                        li.SubItems.Add(Split(主窗口.项目全称(i), ChrW(&H2503))(4))
                        任务表格框.Items.Add(li)
                    End If
                Next
                ' Clearing is allowed only when at least one task was loaded.
                If 定时列表框.Items.Count > 0 Then
                    清空任务按钮.Enabled = True
                Else
                    清空任务按钮.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub 添加任务按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 添加任务按钮.Click
        任务项目设置窗口.ShowDialog()
    End Sub

    Private Sub 删除任务按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除任务按钮.Click
        If 任务表格框.Items.Count > 0 Then
            If 任务表格框.SelectedItems.Count > 0 Then
                语音朗读(" 你确定要删除此项目吗？")

                If MsgBox(" 你确定要删除此项目吗？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "友情提示") = MsgBoxResult.Yes Then
                    ' The SortedList orders the selected items by index, so removal runs from the
                    ' highest index down. For example, with rows 2 and 5 selected, row 5 is
                    ' removed first, so row 2's index stays valid in both controls.
                    Dim coll As New SortedList()
                    For i As Integer = 0 To 任务表格框.SelectedItems.Count - 1
                        coll.Add(任务表格框.SelectedItems(i).Index, 任务表格框.SelectedItems(i))
                    Next

                    For i As Integer = coll.Count - 1 To 0 Step -1
                        定时列表框.Items.RemoveAt(CInt(coll.GetKey(i)))
                        任务表格框.Items.Remove(DirectCast(coll.GetByIndex(i), ListViewItem))
                    Next
                    Dim sr As String
                    Dim sw As StreamWriter
                    Dim k As Integer
                    If File.Exists(定时文件路径) Then
                        ' Truncates the file, then appends each remaining list-box line followed
                        ' by a line break.
                        My.Computer.FileSystem.WriteAllText(定时文件路径, "", False, System.Text.Encoding.GetEncoding("gb2312"))
                        For Each obj As Object In 定时列表框.Items
                            sw = My.Computer.FileSystem.OpenTextFileWriter(定时文件路径, True, System.Text.Encoding.GetEncoding("gb2312"))
                            sw.Write(obj & vbCrLf)
                            sw.Close()
                        Next
                        sr = My.Computer.FileSystem.ReadAllText(定时文件路径, System.Text.Encoding.GetEncoding("gb2312"))
                        主窗口.项目全称 = Split(sr, vbCrLf)
                        ' Resets 项目序号 entries 0 through 500 because task positions in 项目全称 have
                        ' shifted.
                        For k = 0 To 500
                            主窗口.项目序号(k) = False
                        Next
                    End If
                    定时列表框加载任务项目()
                End If
            Else
                语音朗读(" 请选择一个要删除的项目！")
                MsgBox("请选择一个要删除的项目！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "友情提示")
            End If
        Else
            语音朗读(" 没有发现定时项目！")
            MsgBox("没有发现定时项目！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "友情提示")
            Exit Sub
        End If
    End Sub

    Private Sub 复选框1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 复选框1.Click
        ' Stores 1 or 0; Load converts the stored value back into Checked.
        If 复选框1.Checked Then
            写INI("系统配置", "整点提醒", 1, 配置文件路径)
        Else
            写INI("系统配置", "整点提醒", 0, 配置文件路径)
        End If
    End Sub

    Private Sub 任务表格框_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles 任务表格框.MouseEnter
        工具提示控件.SetToolTip(任务表格框, "系统当前共记录定时项目" & 任务表格框.Items.Count & "个")
    End Sub

    Private Sub 任务表格框_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles 任务表格框.MouseLeave
        工具提示控件.SetToolTip(任务表格框, "")
    End Sub

    Private Sub 任务表格框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 任务表格框.SelectedIndexChanged
        ' Both controls hold tasks in the same order, so the focused row's index selects the
        ' matching full line.
        If 任务表格框.FocusedItem IsNot Nothing Then
            定时列表框.SelectedIndex = 任务表格框.FocusedItem.Index
        End If
    End Sub

    Private Sub 清空任务按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清空任务按钮.Click
        If 任务表格框.Items.Count > 0 Then
            语音朗读(" 确定要清空全部设置项目吗？")
            If MsgBox(" 确定要清空全部设置项目吗？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "友情提示") = MsgBoxResult.Yes Then
                ' Truncating the existing file and reloading empties both controls and disables
                ' this button.
                If File.Exists(定时文件路径) Then
                    My.Computer.FileSystem.WriteAllText(定时文件路径, "", False, System.Text.Encoding.GetEncoding("gb2312"))
                    定时列表框加载任务项目()
                End If
            End If
        End If
    End Sub

End Class
