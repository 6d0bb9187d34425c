Imports System.Drawing
Imports System.IO
Imports Xunit

' Clock 的非界面模块：程序（INI）、密法、图形图像（截图与保存见 ScheduledTaskTests 的截图任务）。
Public Class ClockModuleTests
    Implements IDisposable
    Private ReadOnly 目录 As String = Path.Combine(Path.GetTempPath(), "ClockModuleTests_" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(目录) Then Directory.Delete(目录, True)
    End Sub

    <Fact>
    Public Sub 设置写入后读回且不动其他键()
        Dim 配置 As String = Path.Combine(目录, "数据", "配置.ini")
        Clock.程序.写INI("系统配置", "透明度", "不透明", 配置)
        Clock.程序.写INI("系统配置", "窗口位置", "10|20|", 配置)
        Clock.程序.写INI("系统配置", "透明度", "半透明", 配置)
        Clock.程序.写INI("界面方案文件", "模式", 0, 配置)
        Assert.Equal("半透明", Clock.程序.读INI("系统配置", "透明度", , 配置))
        Assert.Equal("10|20|", Clock.程序.读INI("系统配置", "窗口位置", "", 配置))
        Assert.Equal("0", Clock.程序.读INI("界面方案文件", "模式", "", 配置))
        Assert.Contains("透明度=半透明", File.ReadAllText(配置, System.Text.Encoding.GetEncoding("gb2312")))
    End Sub

    <Fact>
    Public Sub 读INI缺键或缺文件时返回默认值()
        Dim 配置 As String = Path.Combine(目录, "配置.ini")
        Clock.程序.写INI("系统配置", "是否可视", "1", 配置)
        Assert.Equal("默认", Clock.程序.读INI("系统配置", "语言类型", "默认", 配置))
        Assert.Equal("默认", Clock.程序.读INI("其他", "是否可视", "默认", 配置))
        Assert.Equal("", Clock.程序.读INI("系统配置", "是否可视", , Path.Combine(目录, "没有.ini")))
    End Sub

    <Fact>
    Public Sub 密码加密后用同一密钥解回而错钥不能()
        Dim 密文 As String = Clock.密法.加密("锁屏|密码┃123", 888)
        Assert.DoesNotContain("|", 密文)
        Assert.DoesNotContain("┃", 密文)
        Assert.DoesNotContain(vbLf, 密文)
        Assert.Equal("锁屏|密码┃123", Clock.密法.解密(密文, CStr(888)))
        Assert.NotEqual("锁屏|密码┃123", Clock.密法.解密(密文, 889))
    End Sub

    <Fact>
    Public Sub 文件是否为图片只认能载入的图片()
        Directory.CreateDirectory(目录)
        Dim 图片 As String = Path.Combine(目录, "a.png")
        Dim 文本 As String = Path.Combine(目录, "a.txt")
        Using b As New Bitmap(4, 4)
            b.Save(图片, Imaging.ImageFormat.Png)
        End Using
        File.WriteAllText(文本, "不是图片")
        Assert.True(Clock.图形图像.文件是否为图片(图片))
        Assert.False(Clock.图形图像.文件是否为图片(文本))
        Assert.False(Clock.图形图像.文件是否为图片(""))
        Assert.False(Clock.图形图像.文件是否为图片(Path.Combine(目录, "没有.png")))
    End Sub
End Class
