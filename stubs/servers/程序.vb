' Starts one of the stand-in servers on 127.0.0.1 (see 天气服务器.vb and 校时服务器.vb):
'   mono Servers.exe weather PORT DATAFILE   weather pages of www.weather.com.cn
'   mono Servers.exe daytime PORT            Daytime service (RFC 867) of time.nist.gov and the other time servers
' Once listening it writes one line to standard output, then serves until the process is ended.
Module 程序
    Function Main(args As String()) As Integer
        If args.Length = 3 AndAlso args(0) = "weather" Then
            天气服务器.运行(CInt(args(1)), args(2))
        ElseIf args.Length = 2 AndAlso args(0) = "daytime" Then
            校时服务器.运行(CInt(args(1)))
        Else
            Console.Error.WriteLine("usage: Servers.exe weather PORT DATAFILE | daytime PORT")
            Return 2
        End If
        Return 0
    End Function
End Module
