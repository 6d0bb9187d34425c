Imports Microsoft.Win32

Namespace Clock
    ''' <summary>桌面空白处右键菜单：HKCR\Directory\Background\shell\菜单文字，command 为程序路径。</summary>
    Public Module 右键菜单
        Private Const 桌面菜单 As String = "Directory\Background\shell\"

        ''' <summary>
        ''' The Icon value puts the program's icon beside the menu text. The command default value
        ''' wraps the path in quotes, so a path with spaces still runs as one file.
        ''' </summary>
        Public Sub 在桌面空白处(ByVal 菜单文字 As String, ByVal 程序路径 As String)
            Using 键 As RegistryKey = Registry.ClassesRoot.CreateSubKey(桌面菜单 & 菜单文字)
                键.SetValue("Icon", 程序路径)
                Using 命令 As RegistryKey = 键.CreateSubKey("command")
                    命令.SetValue("", """" & 程序路径 & """")
                End Using
            End Using
        End Sub

        Public Sub 删除桌面菜单(ByVal 菜单文字 As String)
            ' Passing False makes a missing key do nothing instead of raising an error.
            Registry.ClassesRoot.DeleteSubKeyTree(桌面菜单 & 菜单文字, False)
        End Sub
    End Module
End Namespace
