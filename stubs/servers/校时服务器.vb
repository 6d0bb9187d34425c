' Stand-in for the Daytime servers (TCP port 13, RFC 867) that 校时窗口 (004 校时窗口.vb, DataStandardTime)
' asks for the time: time.nist.gov, time-a/time-b.nist.gov, time-a/time-b.timefreq.bldrdoc.gov.
' Listens on 127.0.0.1 only; each connection gets one reply with this machine's current UTC time in
' the NIST layout, then is closed:
'   <LF>JJJJJ YY-MM-DD HH:MM:SS TT L H msADV UTC(NIST) *<LF>
' JJJJJ is the Modified Julian Date; TT (US daylight saving code), L (leap second) and H (health) are 0
' and msADV is 0.0, since no network delay is compensated here. Split on spaces, fields 1 and 2 are the
' date and the time.
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module 校时服务器
    Sub 运行(端口 As Integer)
        Dim 监听 As New TcpListener(IPAddress.Loopback, 端口)
        监听.Start()
        Console.WriteLine("daytime server on 127.0.0.1:" & 端口)
        Console.Out.Flush()
        Do
            Using 连接 As TcpClient = 监听.AcceptTcpClient()
                Dim 字节 As Byte() = Encoding.ASCII.GetBytes(应答(DateTime.UtcNow))
                连接.GetStream().Write(字节, 0, 字节.Length)
            End Using
        Loop
    End Sub

    Function 应答(时间 As DateTime) As String
        Dim 儒略日 As Integer = CInt((时间.Date - New DateTime(1858, 11, 17)).TotalDays)
        Return vbLf & 儒略日 & " " & 时间.ToString("yy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) &
            " 00 0 0 0.0 UTC(NIST) *" & vbLf
    End Function
End Module
