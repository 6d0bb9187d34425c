Imports System.Text
Imports Microsoft.Win32

Namespace Clock
    ''' <summary>
    ''' INI 文件的读写（ANSI/GB2312，与 GetPrivateProfileString 一样：节名、键名不分大小写）以及开机自启动。
    ''' </summary>
    Public Module 程序
        Private ReadOnly INI编码 As Encoding = Encoding.GetEncoding("gb2312")
        ''' <summary>
        ''' One lock for every file: 读INI and 写INI never overlap within this process, so a read
        ''' never sees a file this process is halfway through writing.
        ''' </summary>
        Private ReadOnly INI锁 As New Object
        Private Const 启动项 As String = "Software\Microsoft\Windows\CurrentVersion\Run"

        ''' <summary>读取 [节名] 下的键值；文件、节或键不存在时返回默认值。</summary>
        Public Function 读INI(ByVal 节名 As String, ByVal 键名 As String, Optional ByVal 默认值 As String = "", Optional ByVal 文件路径 As String = "") As String
            SyncLock INI锁
                ' An empty path and a missing file both give the default without reading anything.
                If 文件路径 = "" OrElse Not File.Exists(文件路径) Then Return 默认值
                Dim 行() As String = File.ReadAllLines(文件路径, INI编码)
                Dim 位置 As Integer = 查找键(行, 节名, 键名, 0)
                If 位置 < 0 Then Return 默认值
                ' The value is everything after the first '=', so a line a=b=c reads as b=c.
                Dim 值 As String = 行(位置).Substring(行(位置).IndexOf("="c) + 1).Trim()
                ' Only a matching pair of quotes is stripped: "x" and 'x' give x, while "x' or a
                ' lone quote character is kept as written.
                If 值.Length >= 2 AndAlso (值(0) = """"c OrElse 值(0) = "'"c) AndAlso 值(值.Length - 1) = 值(0) Then 值 = 值.Substring(1, 值.Length - 2)
                Return 值
            End SyncLock
        End Function

        ''' <summary>把 键名=值 写入 [节名]，文件、节或键不存在时新建，其余内容不变。成功返回非零。</summary>
        Public Function 写INI(ByVal 节名 As String, ByVal 键名 As String, ByVal 值 As String, ByVal 文件路径 As String) As Long
            SyncLock INI锁
                Try
                    Dim 目录 As String = Path.GetDirectoryName(文件路径)
                    ' A bare file name has an empty directory part, so no directory is created for
                    ' it.
                    If 目录 <> "" Then Directory.CreateDirectory(目录)
                    Dim 行 As New List(Of String)
                    If File.Exists(文件路径) Then 行.AddRange(File.ReadAllLines(文件路径, INI编码))
                    Dim 新行 As String = 键名 & "=" & 值
                    Dim 节尾 As Integer = -1
                    Dim 位置 As Integer = 查找键(行.ToArray(), 节名, 键名, 节尾)
                    ' An existing key is replaced in place; otherwise the new key goes right after
                    ' the section's last non-blank line, ahead of any blank lines that separate it
                    ' from the next section.
                    If 位置 >= 0 Then
                        行(位置) = 新行
                    ElseIf 节尾 >= 0 Then
                        行.Insert(节尾, 新行)
                    Else
                        ' A new section is appended at the end, preceded by one blank line unless
                        ' the file already ends with one.
                        If 行.Count > 0 AndAlso 行(行.Count - 1).Trim() <> "" Then 行.Add("")
                        行.Add("[" & 节名 & "]")
                        行.Add(新行)
                    End If
                    ' The whole file is rewritten with CRLF line endings whatever it used before;
                    ' any exception, this write included, makes the function return 0.
                    File.WriteAllText(文件路径, String.Join(vbCrLf, 行) & vbCrLf, INI编码)
                    Return 1
                Catch ex As Exception
                    Return 0
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' 返回 [节名] 中 键名 所在的行号，找不到返回 -1；节尾 得到该节最后一个非空行之后的行号（节不存在为 -1）。
        ''' </summary>
        Private Function 查找键(ByVal 行() As String, ByVal 节名 As String, ByVal 键名 As String, ByRef 节尾 As Integer) As Integer
            Dim 在节内 As Boolean = False
            节尾 = -1
            For i As Integer = 0 To 行.Length - 1
                Dim s As String = 行(i).Trim()
                If s.StartsWith("[") Then
                    Dim 右 As Integer = s.IndexOf("]"c)
                    在节内 = 右 > 0 AndAlso String.Equals(s.Substring(1, 右 - 1).Trim(), 节名, StringComparison.OrdinalIgnoreCase)
                    If 在节内 Then 节尾 = i + 1
                ElseIf 在节内 AndAlso s <> "" Then
                    节尾 = i + 1
                    ' Non-blank lines without a matching key, such as comments, have already moved
                    ' 节尾 past them.
                    Dim 等号 As Integer = s.IndexOf("="c)
                    If 等号 >= 0 AndAlso String.Equals(s.Substring(0, 等号).Trim(), 键名, StringComparison.OrdinalIgnoreCase) Then Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>开机自启动：HKLM\...\Run 下写入 名称 = "程序路径" 参数。</summary>
        Public Sub 设置特殊启动(ByVal 名称 As String, ByVal 程序路径 As String, ByVal 参数 As String)
            ' Writing under HKLM needs administrator rights; without them CreateSubKey throws and
            ' the exception reaches the caller.
            Using 键 As RegistryKey = Registry.LocalMachine.CreateSubKey(启动项)
                键.SetValue(名称, """" & 程序路径 & """ " & 参数)
            End Using
        End Sub

        ''' <summary>取消开机自启动：删除 HKLM\...\Run 下的 名称。</summary>
        Public Sub 删除特殊启动(ByVal 名称 As String)
            Using 键 As RegistryKey = Registry.LocalMachine.OpenSubKey(启动项, True)
                ' A missing Run key gives Nothing, and False tells DeleteValue not to throw when
                ' the value is already gone.
                If 键 IsNot Nothing Then 键.DeleteValue(名称, False)
            End Using
        End Sub
    End Module
End Namespace
