' Loads every clock setting from the INI file into the form's shared fields, which the drawing
' code later reads. Each value comes from 读INI as a string and is converted by VB's implicit
' conversion, or split on "|" for paired or listed numbers. The order matters: 缩放比例 must be set
' before the LCD fonts are built, because their sizes multiply it. Likewise 秒针长度 and 秒针转动效果 must
' be read before the hand-image geometry and the motion override that depend on them. A missing
' panel image triggers creation of default style files before loading goes on.
Imports System.IO.File
Imports System.Media
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.Threading
Imports Clock


Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every clock setting from the INI file in a fixed order. Paths are appended straight to
    ''' the startup folder, so stored paths must begin with a separator. Any exception is shown in a
    ''' message box, and no later setting is applied.
    ''' </summary>
    Public Sub 加载软件设置()
        Try
            图片路径 = Application.StartupPath & 读INI("系统配置", "图片路径", "", 配置文件路径)
            ' If the panel image is missing, the default style files are created and the path is
            ' read again, so any value that step leaves in the INI is used. The user is then told
            ' both aloud and in a dialog.
            If Not File.Exists(图片路径) Then
                程序辅助类.创建时钟默认样式图片及方案文件()
                图片路径 = Application.StartupPath & 读INI("系统配置", "图片路径", "", 配置文件路径)
                语音朗读("指定的自定义面板图片路径无效。" & vbCrLf & _
                    "    时钟将使用内置面板。 " & vbCrLf & _
                    " 请重新指定自定义面板图片。")
                MsgBox("指定的自定义面板图片路径无效。" & vbCrLf & _
                        "    时钟将使用内置面板。 " & vbCrLf & _
                        " 请重新指定自定义面板图片。", MsgBoxStyle.Information, "友情提示")
            Else
                ' The file exists but cannot be shown as an image.
                If Not 文件是否为图片(图片路径) Then
                    语音朗读("无法显示指定的自定义面板图片,请删除后重新运行。")
                    MsgBox("无法显示指定的自定义面板图片,请删除后重新运行。", MsgBoxStyle.Information, "友情提示")
                    ' Close does not leave this method, so the remaining settings are still read
                    ' after it.
                    Me.Close()
                End If
            End If
            模式 = 读INI("系统配置", "模式", "", 配置文件路径)
            '''标志初始化
            标志参数 = 读INI("系统配置", "标志参数", "", 配置文件路径)
            标志X(1) = CInt(Split(标志参数, "|")(0))
            标志Y(1) = CInt(Split(标志参数, "|")(1))
            标志X(2) = CInt(Split(标志参数, "|")(2))
            标志Y(2) = CInt(Split(标志参数, "|")(3))
            标志X(3) = CInt(Split(标志参数, "|")(4))
            标志Y(3) = CInt(Split(标志参数, "|")(5))
            标志X(4) = CInt(Split(标志参数, "|")(6))
            标志Y(4) = CInt(Split(标志参数, "|")(7))
            标志X(5) = CInt(Split(标志参数, "|")(8))
            标志Y(5) = CInt(Split(标志参数, "|")(9))

            标志阴影(1) = 标志Y(1) * 1.44
            界面方案 = 读INI("系统配置", "界面方案", "", 配置文件路径)
            时针图片路径 = Application.StartupPath & 读INI("系统配置", "时针图片路径", "", 配置文件路径)
            分针图片路径 = Application.StartupPath & 读INI("系统配置", "分针图片路径", "", 配置文件路径)
            秒针图片路径 = Application.StartupPath & 读INI("系统配置", "秒针图片路径", "", 配置文件路径)
            时针阴影图片路径 = Application.StartupPath & 读INI("系统配置", "时针阴影图片路径", "", 配置文件路径)
            分针阴影图片路径 = Application.StartupPath & 读INI("系统配置", "分针阴影图片路径", "", 配置文件路径)
            秒针阴影图片路径 = Application.StartupPath & 读INI("系统配置", "秒针阴影图片路径", "", 配置文件路径)
            有时针图片 = IIf(File.Exists(时针图片路径), True, False)
            有分针图片 = IIf(File.Exists(分针图片路径), True, False)
            有秒针图片 = IIf(File.Exists(秒针图片路径), True, False)
            有时针阴影图片 = IIf(File.Exists(时针阴影图片路径), True, False)
            有分针阴影图片 = IIf(File.Exists(分针阴影图片路径), True, False)
            有秒针阴影图片 = IIf(File.Exists(秒针阴影图片路径), True, False)
            ' Maps a scale index 0–17 to a zoom factor and a shadow alpha. Steps are 0.25 up to
            ' 2.0, then 0.5 up to 6.0, then 1.0 up to 8.0. Alpha falls as the clock grows, so
            ' index 3 gives 1.0 and 216, and index 17 gives 8.0 and 128. An index outside 0–17
            ' matches no case and leaves both values as they were. A non-numeric string raises an
            ' exception and ends the load.
            Select Case 读INI("系统配置", "缩放比例", "", 配置文件路径)
                Case 0
                    缩放比例 = 0.25
                    tShadow.Alpha = 234
                Case 1
                    缩放比例 = 0.5
                    tShadow.Alpha = 228
                Case 2
                    缩放比例 = 0.75
                    tShadow.Alpha = 222
                Case 3
                    缩放比例 = 1.0
                    tShadow.Alpha = 216
                Case 4
                    缩放比例 = 1.25
                    tShadow.Alpha = 208
                Case 5
                    缩放比例 = 1.5
                    tShadow.Alpha = 202
                Case 6
                    缩放比例 = 1.75
                    tShadow.Alpha = 196
                Case 7
                    缩放比例 = 2.0
                    tShadow.Alpha = 188
                Case 8
                    缩放比例 = 2.5
                    tShadow.Alpha = 182
                Case 9
                    缩放比例 = 3.0
                    tShadow.Alpha = 176
                Case 10
                    缩放比例 = 3.5
                    tShadow.Alpha = 170
                Case 11
                    缩放比例 = 4.0
                    tShadow.Alpha = 164
                Case 12
                    缩放比例 = 4.5
                    tShadow.Alpha = 158
                Case 13
                    缩放比例 = 5.0
                    tShadow.Alpha = 152
                Case 14
                    缩放比例 = 5.5
                    tShadow.Alpha = 146
                Case 15
                    缩放比例 = 6.0
                    tShadow.Alpha = 140
                Case 16
                    缩放比例 = 7.0
                    tShadow.Alpha = 134
                Case 17
                    缩放比例 = 8.0
                    tShadow.Alpha = 128
            End Select
            透明下拉框.Text = 读INI("系统配置", "透明度", "", 配置文件路径)

            ' Maps the opacity label to an alpha byte of roughly 255 × (1 − percent), so "50%透明"
            ' gives 128. "全透明" gives 5 rather than 0. Text that matches no label leaves 透明度
            ' unchanged.
            Select Case 透明下拉框.Text
                Case "不透明"
                    透明度 = 255
                Case "10%透明"
                    透明度 = 228
                Case "20%透明"
                    透明度 = 203
                Case "30%透明"
                    透明度 = 178
                Case "40%透明"
                    透明度 = 153
                Case "50%透明"
                    透明度 = 128
                Case "60%透明"
                    透明度 = 103
                Case "70%透明"
                    透明度 = 78
                Case "80%透明"
                    透明度 = 53
                Case "90%透明"
                    透明度 = 28
                Case "全透明"
                    透明度 = 5
            End Select

            ' These fields follow the Win32 BLENDFUNCTION layout. Op 0 is source-over and
            ' AlphaFormat 1 uses per-pixel alpha. SourceConstantAlpha then scales the whole window
            ' by 透明度.
            With m_blong '' 设置窗口的透明度
                .BlendOp = 0
                .BlendFlags = 0
                .AlphaFormat = 1
                .SourceConstantAlpha = 透明度
            End With
            poi.X = 0
            poi.Y = 0
            秒针长度 = 读INI("系统配置", "秒针长度", "", 配置文件路径)
            ' 针心位置 is stored as "left|top". A value without "|" fails on index 1 and lands in the
            ' Catch.
            Dim 初始针心 As String
            初始针心 = 读INI("系统配置", "针心位置", "", 配置文件路径)
            针心左边 = Split(初始针心, "|")(0)
            针心顶边 = Split(初始针心, "|")(1)
            时针颜色 = 颜色值转颜色(读INI("系统配置", "时针颜色", "", 配置文件路径))
            分针颜色 = 颜色值转颜色(读INI("系统配置", "分针颜色", "", 配置文件路径))
            秒针颜色 = 颜色值转颜色(读INI("系统配置", "秒针颜色", "", 配置文件路径))
            窗口文字颜色 = 颜色值转颜色(读INI("系统配置", "窗口文字颜色", "", 配置文件路径))
            反弹效果 = 读INI("系统配置", "反弹效果", "", 配置文件路径)
            阴影效果 = 读INI("系统配置", "阴影效果", "", 配置文件路径)
            显示秒针 = 读INI("系统配置", "显示秒针", "", 配置文件路径)
            显示时分针 = 读INI("系统配置", "显示时分针", "", 配置文件路径)
            秒针音效 = 读INI("系统配置", "秒针音效", "", 配置文件路径)
            秒针转动效果 = 读INI("系统配置", "秒针转动效果", "", 配置文件路径)
            ' 弧度差 and 度数差 describe the same step: 0.005236 rad is 0.3°, and 0.0105 rad is about
            ' 0.6°. Mode 0 disables the smooth-motion timer. Mode 1 steps 0.3° every 50 ms, which
            ' is 6° per second. Any other value steps 0.6° every 25 ms.
            If 秒针转动效果 = 0 Then
                弧度差 = 0.005236                         '转6度
                度数差 = 0.3
                机械效果时钟.Enabled = False
            ElseIf 秒针转动效果 = 1 Then
                弧度差 = 0.005236                         '转6度
                度数差 = 0.3
                机械效果时钟.Interval = 50
                机械效果时钟.Enabled = True
            Else
                弧度差 = 0.0105
                度数差 = 0.6
                机械效果时钟.Interval = 25
                机械效果时钟.Enabled = True
            End If
            ' Modes 2, A, B and 7 always use the non-timer motion, whatever the INI says.
            If 模式 = "2" Or 模式 = "A" Or 模式 = "B" Or 模式 = "7" Then
                秒针转动效果 = 0
                弧度差 = 0.005236
                度数差 = 0.3
                机械效果时钟.Enabled = False
            End If

            指针类型 = 读INI("系统配置", "指针类型", "", 配置文件路径)
            ' Image hands are used only when 指针类型 is above 1. Each bitmap is built from a byte
            ' copy in a MemoryStream, so the file on disk is not held open by the Bitmap.
            If 指针类型 > 1 Then '只在传统指针模式下有效
                秒针图片 = New Bitmap(New MemoryStream(File.ReadAllBytes(秒针图片路径)))
                分针图片 = New Bitmap(New MemoryStream(File.ReadAllBytes(分针图片路径)))
                时针图片 = New Bitmap(New MemoryStream(File.ReadAllBytes(时针图片路径)))
                ' Each 中心位置 is the pivot point inside that hand's image, stored as "x|y".
                Dim 时针位置 As String = 读INI("系统配置", "时针中心位置", "", 配置文件路径)
                时针旋转点.X = Split(时针位置, "|")(0)
                时针旋转点.Y = Split(时针位置, "|")(1)
                Dim 分针位置 As String = 读INI("系统配置", "分针中心位置", "", 配置文件路径)
                分针旋转点.X = Split(分针位置, "|")(0)
                分针旋转点.Y = Split(分针位置, "|")(1)
                Dim 秒针位置 As String = 读INI("系统配置", "秒针中心位置", "", 配置文件路径)
                秒针旋转点.X = Split(秒针位置, "|")(0)
                秒针旋转点.Y = Split(秒针位置, "|")(1)

                ' Each 大小 is the hand image's size, stored as "width|height".
                Dim str时针大小 As String = 读INI("系统配置", "时针大小", "", 配置文件路径)
                时针大小.Width = Split(str时针大小, "|")(0)
                时针大小.Height = Split(str时针大小, "|")(1)
                Dim str分针大小 As String = 读INI("系统配置", "分针大小", "", 配置文件路径)
                分针大小.Width = Split(str分针大小, "|")(0)
                分针大小.Height = Split(str分针大小, "|")(1)
                ' 秒末端比 is tail over front, since it divides by the pivot Y. That makes 秒针长度 the
                ' front length of the second hand. With 秒针长度 100, an image height of 200 and a
                ' pivot Y of 160, the tail ratio is 0.25 and 秒针全长 is 125. The minute hand is then
                ' 86.25 long (× 0.69) and the hour hand 67.5 (× 0.54). 图片指针参数 runs only after all
                ' of these are set.
                Dim str秒针大小 As String = 读INI("系统配置", "秒针大小", "", 配置文件路径)
                秒针大小.Width = Split(str秒针大小, "|")(0)
                秒针大小.Height = Split(str秒针大小, "|")(1)
                时秒针长比 = 0.54
                分秒针长比 = 0.69
                时针长比 = 时针旋转点.Y / 时针大小.Height
                分针长比 = 分针旋转点.Y / 分针大小.Height
                时针宽比 = 时针大小.Width / 时针大小.Height
                分针宽比 = 分针大小.Width / 分针大小.Height
                秒针宽比 = 秒针大小.Width / 秒针大小.Height
                时末端比 = (时针大小.Height - 时针旋转点.Y) / 时针大小.Height
                分末端比 = (分针大小.Height - 分针旋转点.Y) / 分针大小.Height
                秒末端比 = (秒针大小.Height - 秒针旋转点.Y) / 秒针旋转点.Y

                秒针全长 = 秒针长度 + 秒针长度 * 秒末端比
                分针全长 = 秒针全长 * 分秒针长比
                时针全长 = 秒针全长 * 时秒针长比
                时针前长 = 时针全长 * 时针长比
                分针前长 = 分针全长 * 分针长比
                秒针全宽 = 秒针全长 * 秒针宽比
                分针全宽 = 分针全长 * 分针宽比
                时针全宽 = 时针全长 * 时针宽比
                图片指针参数()
            End If
            ' The embedded LCD font is copied into COM task memory for AddMemoryFont. The pointer
            ' stays in fontptr and is not freed here.
            fontbytes = My.Resources.Resource1.液晶数字字体B
            '为指定的字节数组分配非托管内存，分配好内存后，用Marshal.Copy把托管中的数组中的字节拷入非托管内存中  
            fontptr = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(fontbytes.Length)
            System.Runtime.InteropServices.Marshal.Copy(fontbytes, 0, fontptr, fontbytes.Length)
            ' Static keeps one collection for the form's lifetime, so it outlives this call.
            Static 私有字体集合 As New PrivateFontCollection
            私有字体集合.AddMemoryFont(fontptr, fontbytes.Length)
            FFS = 私有字体集合.Families
            ' Uses the first family in the collection. Font sizes scale with 缩放比例; for example,
            ' 2.0 makes the mode-7 font 64 pt.
            FName = FFS(0).Name
            模式2液晶字体 = New Font(FFS(0), 16 * 缩放比例, FontStyle.Regular)
            模式5液晶字体 = New Font(FFS(0), 18 * 缩放比例, FontStyle.Regular)
            模式6液晶字体 = New Font(FFS(0), 26 * 缩放比例, FontStyle.Regular)
            模式7液晶字体 = New Font(FFS(0), 32 * 缩放比例, FontStyle.Regular)
            数字画刷 = New SolidBrush(秒针颜色)

            ' Only 1 keeps the clock visible. Any other number hides the form and switches the
            ' menu item to offer showing it again.
            Dim 时钟是否可视 As Integer = 读INI("系统配置", "是否可视", "", 配置文件路径)
            If 时钟是否可视 = 1 Then
                隐藏.Text = "隐藏"
                隐藏.Image = My.Resources.Resource1.隐藏
            Else
                Me.Hide()
                隐藏.Text = "显示时钟"
                隐藏.Image = My.Resources.Resource1.显示
            End If

            显示方式 = 读INI("系统配置", "时钟显示方式", "", 配置文件路径)
        Catch ex As Exception
            ' Only the exception message is shown. Settings read before the failure stay applied.
            MsgBox("加载软件设置失败：" & ex.Message, MsgBoxStyle.Critical, "友情提示")
        End Try
    End Sub

End Class
