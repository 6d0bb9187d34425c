' Holds the shared state and Win32 helpers that the clock's windows use: the INI path beside the
' executable, the primary screen size, the current animation path and a flag showing whether the
' settings window is open. 读INI and 写INI wrap the ANSI profile-string calls, so each setting is
' stored as section, key and text value in Config.ini. Sleep pauses without freezing the UI by
' pumping messages while it waits.
Namespace 动画时钟
Module 系统配置模块
    Public Declare Function SendMessageA Lib "user32" (ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal IParam As Integer) As Boolean
    Public Declare Function ReleaseCapture Lib "user32" () As Boolean
    Public OldLocation As Point
    Public Declare Function SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Field order and Byte widths mirror the Win32 BLENDFUNCTION layout, so they must not be
    ''' reordered or widened.
    ''' </summary>
    Public Structure BLENDFUNCTION
        Dim BlendOp As Byte
        Dim BlendFlags As Byte
        Dim SourceConstantAlpha As Byte
        Dim AlphaFormat As Byte
    End Structure
    ''' <summary>
    ''' These are read once when the module is initialized, so a later change to the path or the
    ''' screen resolution is not seen.
    ''' </summary>
    Public 配置文件路径 As String = Application.StartupPath & "\Config.ini"
    Public 屏幕宽度 As Integer = Screen.PrimaryScreen.Bounds.Width
    Public 屏幕高度 As Integer = Screen.PrimaryScreen.Bounds.Height
    Public 动画文件路径 As String
    Public 设置窗口是否打开 As Boolean
    Function 读INI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, FileName As String) As String
        Dim sTemp As String
        sTemp = ""
        ' The buffer is padded to 256 characters so the API has room to write into it, and longer
        ' values are truncated.
        sTemp = LSet(sTemp, 256)
        ' The API writes the value followed by a null, so the result is cut at the first null and
        ' the trailing padding is dropped.
        GetPrivateProfileString(Section, AppName, lpDefault, sTemp, Len(sTemp), FileName)
        读INI = Left(sTemp, InStr(sTemp, vbNullChar) - 1)

    End Function
    ''' <summary>
    ''' The parameter named lpDefault is the value that gets written. The result is the API's return
    ''' value, which is nonzero on success.
    ''' </summary>
    Function 写INI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, FileName As String) As Long

        Dim i As Long
        i = WritePrivateProfileString(Section, AppName, lpDefault, FileName)
        写INI = i
    End Function
    Public Sub Sleep(ByVal Interval As Double)
        Dim t0 As Date
        Dim t1 As Long
        Try
            t0 = Date.Now()
            ' Converts milliseconds to 100-ns ticks. For example, Interval 50 gives 500000 ticks.
            t1 = Interval * 10000
            ' This busy-waits while pumping messages, so the UI keeps responding. Other events can
            ' run during the wait.
            Do While (Date.Now().Ticks() - t0.Ticks() < t1)
                Application.DoEvents()
            Loop
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The name must be the full manifest resource name. The caller owns the returned stream.
    ''' </summary>
    Public Function GetEmbeddedResource(ByVal strname As String) As IO.Stream
        Return Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(strname)
    End Function
    Public Ishide As Boolean

End Module
End Namespace
