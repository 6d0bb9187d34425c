Namespace 动画时钟
    ''' <summary>
    ''' The animated clock's helpers: its settings file, its window position, colours for the Flash
    ''' player, and the jobs it shares with the main clock, which the Clock library does for both.
    ''' </summary>
    Public Class 程序辅助类
        ''' <summary>The animation that ships with the program, in its Flash folder.</summary>
        Private Const 默认动画 As String = "默认时钟"

        ''' <summary>Moves Flash窗口 to the place saved in 窗口位置 ("X|Y|").</summary>
        Public Shared Sub 设置动画窗口位置()
            Dim 窗口位置 As String = 读INI("系统配置", "窗口位置", "", 配置文件路径)
            Flash窗口.Location = New Point(Split(窗口位置, "|")(0), Split(窗口位置, "|")(1))
        End Sub

        ''' <summary>
        ''' Writes Config.ini with every key the program reads: the shipped animation on a white
        ''' background in the window's own border colour, shown, opaque, in front of other windows,
        ''' at the window's designed size in the middle of the screen.
        ''' </summary>
        Public Shared Sub 生成配置文件()
            写INI("系统配置", "时钟层次", "0|普通最前|", 配置文件路径)
            写INI("系统配置", "是否可视", 1, 配置文件路径)
            写INI("系统配置", "透明度", "不透明", 配置文件路径)
            写INI("系统配置", "动画文件", Application.StartupPath & "\Flash\" & 默认动画 & ".swf", 配置文件路径)
            写INI("系统配置", "动画颜色", 颜色转颜色值(Color.White) & "|" & 颜色转颜色值(Color.FromArgb(128, 128, 255)) & "|", 配置文件路径)
            写INI("系统配置", "窗口大小", "424|224|", 配置文件路径)
            写INI("系统配置", "窗口位置", (屏幕宽度 - 424) \ 2 & "|" & (屏幕高度 - 224) \ 2 & "|", 配置文件路径)
        End Sub

        ''' <summary>
        ''' A colour as the integer that both the INI file and the Flash player's BackgroundColor
        ''' take (0xRRGGBB in the low 24 bits).
        ''' </summary>
        Public Shared Function 颜色转颜色值(ByVal 颜色 As Color) As Integer
            Return Global.Clock.图形图像.颜色转颜色值(颜色)
        End Function

        Public Shared Function 颜色值转颜色(ByVal 颜色值 As String) As Color
            Return Global.Clock.图形图像.颜色值转颜色(颜色值)
        End Function

        Public Shared Sub 设置特殊启动(ByVal 名称 As String, ByVal 程序路径 As String, ByVal 参数 As String)
            Global.Clock.程序.设置特殊启动(名称, 程序路径, 参数)
        End Sub

        Public Shared Sub 删除特殊启动(ByVal 名称 As String)
            Global.Clock.程序.删除特殊启动(名称)
        End Sub

        Public Shared Sub 清理内存()
            Global.Clock.清理内存()
        End Sub

        ''' <summary>
        ''' The file name without folder or extension. The program builds its paths with "\", so
        ''' that separator counts wherever the program runs.
        ''' </summary>
        Public Shared Function 获取无后缀的文件名(ByVal 文件路径 As String) As String
            Return IO.Path.GetFileNameWithoutExtension(文件路径.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Function
    End Class
End Namespace
