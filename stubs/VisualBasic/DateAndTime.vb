' Stand-in for the setters of Today and TimeOfDay of Microsoft.VisualBasic.DateAndTime, which Mono's
' Visual Basic runtime does not support (PlatformNotSupportedException); 校时窗口 sets the clock with
' them. As on Windows, they set it through kernel32 SetLocalTime, which here reaches the Windows
' stand-in (stubs/win32) and leaves this machine's clock alone. The getters are the runtime's.
' Compiled into 004_ZalreVia: its own module's members are found before the imported ones.
Module 设置日期时间

    Private Structure SYSTEMTIME
        Public wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds As Short
    End Structure

    Private Declare Function SetLocalTime Lib "kernel32" (ByRef lpSystemTime As SYSTEMTIME) As Boolean

    Public Property Today As Date
        Get
            Return DateAndTime.Today
        End Get
        Set(value As Date)
            设置本机时间(value.Date + DateAndTime.Now.TimeOfDay)
        End Set
    End Property

    Public Property TimeOfDay As Date
        Get
            Return DateAndTime.TimeOfDay
        End Get
        Set(value As Date)
            设置本机时间(DateAndTime.Today + value.TimeOfDay)
        End Set
    End Property

    Private Sub 设置本机时间(时间 As Date)
        Dim 系统时间 As New SYSTEMTIME With {.wYear = 时间.Year, .wMonth = 时间.Month, .wDay = 时间.Day,
            .wHour = 时间.Hour, .wMinute = 时间.Minute, .wSecond = 时间.Second, .wMilliseconds = 时间.Millisecond}
        If Not SetLocalTime(系统时间) Then Throw New ComponentModel.Win32Exception()
    End Sub

End Module
