' Settings dialog that lets the user pick the Flash animation and two colors. Each choice is saved
' to Config.ini at once and pushed to the running Flash窗口. While the dialog is open it sets
' 设置窗口是否打开 and removes the tray icon's context menu, and closing restores both. Load fills the
' scheme list from the .swf files in the Flash folder and reads the stored colors, kept as
' "background|border|".
Namespace 动画时钟
Public Class 软件设置窗口
    Private Sub 标签颜色_Click(sender As Object, e As EventArgs) Handles 背景色标签.Click, 边框色标签.Click
        ' The two labels are told apart by TabIndex: 1 edits the background and 2 the border. Both
        ' colors are rewritten together so the stored pair stays complete.
        Select Case sender.tabindex
            Case 1
                If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    背景色标签.BackColor = ColorDialog1.Color
                    写INI("系统配置", "动画颜色", 程序辅助类.颜色转颜色值(背景色标签.BackColor) & "|" & 程序辅助类.颜色转颜色值(边框色标签.BackColor) & "|", 配置文件路径)
                    Flash窗口.动画框.BackgroundColor = 程序辅助类.颜色转颜色值(背景色标签.BackColor)
                End If
            Case 2
                If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    边框色标签.BackColor = ColorDialog1.Color
                    写INI("系统配置", "动画颜色", 程序辅助类.颜色转颜色值(背景色标签.BackColor) & "|" & 程序辅助类.颜色转颜色值(边框色标签.BackColor) & "|", 配置文件路径)
                    ' The border color is shown as the Flash window's own BackColor around the
                    ' animation control.
                    Flash窗口.BackColor = 边框色标签.BackColor
                End If
        End Select
       
    End Sub

    Private Sub 软件设置窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        设置窗口是否打开 = False
        Flash窗口.通知栏提示.ContextMenuStrip = Flash窗口.菜单
        Me.Dispose()
    End Sub

    Private Sub 软件设置窗口_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        设置窗口是否打开 = True
        Flash窗口.通知栏提示.ContextMenuStrip = Nothing

        If IO.Directory.Exists(Application.StartupPath & "\Flash") Then '检查Flash文件夹是否存在
            Dim FilePath() As String = IO.Directory.GetFiles(Application.StartupPath & "\Flash") '如果Flash文件夹存在则读取Flash文件夹中的文件列表
            动画方案框.Items.Clear()
            For Each path As String In FilePath
                ' The extension test is case-sensitive, so files ending in ".SWF" are not listed.
                If IO.Path.GetExtension(path) = ".swf" Then '如果文件后缀名与swf匹配则获取无后缀的文件名
                    动画方案框.Items.Add(程序辅助类.获取无后缀的文件名(path))
                End If
            Next
            动画方案框.Text = 程序辅助类.获取无后缀的文件名(读INI("系统配置", "动画文件", "True", 配置文件路径))
        End If


        ' Load relies on the stored value containing at least one "|", because element 1 of the
        ' split is read.
        Dim 颜色值 As String = 读INI("系统配置", "动画颜色", "", 配置文件路径) '读取动画颜色值判断背景色与边框色

        背景色标签.BackColor = 程序辅助类.颜色值转颜色(Split(颜色值, "|")(0))
        边框色标签.BackColor = 程序辅助类.颜色值转颜色(Split(颜色值, "|")(1))

    End Sub

    Private Sub 动画方案框_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 动画方案框.SelectedIndexChanged
        ' The handler acts only when the selection differs from the stored file name, so setting
        ' Text to the saved scheme during Load does not rewrite the INI.
        If 动画方案框.Text <> 程序辅助类.获取无后缀的文件名(读INI("系统配置", "动画文件", "", 配置文件路径)) Then

            动画文件路径 = Application.StartupPath & "\Flash\" & 动画方案框.Text & ".swf"
            写INI("系统配置", "动画文件", 动画文件路径, 配置文件路径)

            ' The new path is saved first, and then the Flash window reloads its animation
            ' settings.
            Flash窗口.动画窗口加载设置()

        End If


    End Sub
End Class
End Namespace
