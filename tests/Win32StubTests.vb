Imports Xunit

''' <summary>
''' 003's INI functions run through the native stand-in for kernel32 (stubs/win32).
''' </summary>
Public Class Win32StubTests

    <Fact>
    Public Sub 写INI后读INI取回中文值()
        Dim 目录 As String = IO.Path.Combine(IO.Path.GetTempPath(), "Win32StubTests_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(目录)
        Try
            Dim 文件 As String = 目录 & "\Config.ini"
            Assert.NotEqual(0L, 动画时钟.系统配置模块.写INI("系统配置", "透明度", "半透明", 文件))
            Assert.Equal("半透明", 动画时钟.系统配置模块.读INI("系统配置", "透明度", "", 文件))
            Assert.True(IO.File.Exists(IO.Path.Combine(目录, "Config.ini")))
        Finally
            IO.Directory.Delete(目录, True)
        End Try
    End Sub

End Class
