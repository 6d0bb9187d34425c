' Stand-in for the weather site www.weather.com.cn that 获取天气信息 (004 主窗口.天气.vb) reads: for any city
' code it serves the live page /weather1d/<code>.shtml and the forecast page /weather/<code>.shtml in
' the layout that the parser reads, filled from a data file that a test or a try writes. Listens on
' 127.0.0.1 only; point field 6 of 天气地址信息 at http://127.0.0.1:PORT/weather1d/<code>.shtml.
' The data file is read again for every request; when it is missing the answer is 404. Other paths
' get 404 too.
'
' Data file: UTF-8, one key=value a line; blank lines and lines starting with # are skipped, and a
' missing key gives empty text.
'   city=北京                    city name (live page)
'   observed=202401151130        observation time, yyyyMMddHHmm (→ 实况时间)
'   temp=3                       temperature (→ 温度, ℃ added by the program)
'   winddir=西北风               wind direction (→ 风向)
'   windlevel=2                  wind level (→ 风速, 级 added by the program)
'   rain=0.0                     precipitation (→ 降水)
'   humidity=45                  humidity (→ 湿度, % added by the program)
'   uv=弱                        ultraviolet index (→ 紫外线)
'   updated=2024011508           forecast issue time, yyyyMMddHH; its date is today of the forecast
'   day1=晴|d00|n00|5|-3|北风|南风|3-4级     today, tomorrow, the day after:
'   day2=...                      weather|day icon|night icon|high|low|wind 1|wind 2|wind level
'   day3=...
' An icon is a three-character code such as d00 or n01; the program shows <code>.png. An empty day
' icon in day1 leaves the icon out of the page, and the program then shows day1's night icon.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text

Module 天气服务器
    Private ReadOnly 星期 As String() = {"周日", "周一", "周二", "周三", "周四", "周五", "周六"}
    Private ReadOnly 日名 As String() = {"今天", "明天", "后天"}

    Sub 运行(端口 As Integer, 数据文件 As String)
        Dim 监听 As New HttpListener
        监听.Prefixes.Add("http://127.0.0.1:" & 端口 & "/")
        监听.Start()
        Console.WriteLine("weather server on 127.0.0.1:" & 端口 & ", data " & 数据文件)
        Console.Out.Flush()
        Do
            Dim 请求 As HttpListenerContext = 监听.GetContext()
            Dim 路径 As String = 请求.Request.Url.AbsolutePath
            Dim 页面 As String = Nothing
            If File.Exists(数据文件) AndAlso 路径.EndsWith(".shtml") Then
                If 路径.StartsWith("/weather1d/") Then
                    页面 = 实况页(读数据(数据文件))
                ElseIf 路径.StartsWith("/weather/") Then
                    页面 = 预报页(读数据(数据文件))
                End If
            End If
            If 页面 Is Nothing Then
                请求.Response.StatusCode = 404
                请求.Response.Close()
            Else
                Dim 字节 As Byte() = Encoding.UTF8.GetBytes(页面)
                请求.Response.ContentType = "text/html; charset=utf-8"
                请求.Response.Close(字节, False)
            End If
        Loop
    End Sub

    Function 读数据(数据文件 As String) As Dictionary(Of String, String)
        Dim 数据 As New Dictionary(Of String, String)
        For Each 行 As String In File.ReadAllLines(数据文件, Encoding.UTF8)
            Dim 等号 As Integer = 行.IndexOf("=")
            If 等号 > 0 AndAlso Not 行.StartsWith("#") Then
                数据(行.Substring(0, 等号).Trim()) = 行.Substring(等号 + 1).Trim()
            End If
        Next
        Return 数据
    End Function

    Private Function 值(数据 As Dictionary(Of String, String), 键 As String) As String
        Return If(数据.ContainsKey(键), 数据(键), "")
    End Function

    ' Field n (0-based) of a day line: weather|day icon|night icon|high|low|wind 1|wind 2|wind level.
    Private Function 日字段(数据 As Dictionary(Of String, String), 日 As Integer, n As Integer) As String
        Dim 字段 As String() = 值(数据, "day" & 日).Split("|"c)
        Return If(n < 字段.Length, 字段(n), "")
    End Function

    ' The live data is one JSON record whose keys are four characters long, so that the program finds
    ' the time at character 15 and every other value at character 9 of its "-separated piece.
    Function 实况页(数据 As Dictionary(Of String, String)) As String
        Dim 观测 As String = 值(数据, "observed")
        Dim 页 As New StringBuilder
        页.Append("<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8""><title>" & 值(数据, "city") & "天气</title></head><body>" & vbLf)
        页.Append("<script>" & vbLf & "var observe24h_data = {""od"":{""od0"":""" & 观测 & """,""od1"":""" & 值(数据, "city") &
                  """,""od2"":[{""od21"":""" & Mid(观测, 9, 2) & """,""od22"":""" & 值(数据, "temp") & """,""od23"":""" & """,""od24"":""" & 值(数据, "winddir") &
                  """,""od25"":""" & 值(数据, "windlevel") & """,""od26"":""" & 值(数据, "rain") & """,""od27"":""" & 值(数据, "humidity") & """,""od28"":""""}]}};" & vbLf & "</script>" & vbLf)
        页.Append("<div class=""livezs""><ul class=""clearfix"">" & vbLf)
        页.Append("<li class=""li1""><em>洗车指数</em></li>" & vbLf)
        页.Append("<li class=""li2""><span>" & 值(数据, "uv") & "</span><em>紫外线指数</em></li>" & vbLf)
        页.Append("</ul></div>" & vbLf & "</body></html>" & vbLf)
        Return 页.ToString()
    End Function

    ' The hidden title carries today's weather and temperatures; the input after it carries the issue
    ' time; then one list item per day, headed "<d>日（今天）" and so on.
    Function 预报页(数据 As Dictionary(Of String, String)) As String
        Dim 发布 As String = 值(数据, "updated")
        Dim 日期 As Date = DateTime.ParseExact(Left(发布, 8), "yyyyMMdd", CultureInfo.InvariantCulture)
        Dim 页 As New StringBuilder
        页.Append("<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8""><title>" & 值(数据, "city") & "天气预报</title></head><body>" & vbLf)
        页.Append("<input type=""hidden"" id=""hidden_title"" value=""" & 日期.ToString("MM月dd日", CultureInfo.InvariantCulture) & Mid(发布, 9, 2) & "时 " &
                  星期(日期.DayOfWeek) & "  " & 日字段(数据, 1, 0) & "  " & 日字段(数据, 1, 3) & "/" & 日字段(数据, 1, 4) & "°C"" />" & vbLf)
        页.Append("<input type=""hidden"" id=""update_time"" value=""" & 发布 & """/>" & vbLf)
        页.Append("<ul class=""t clearfix"">" & vbLf)
        For 日 As Integer = 1 To 3
            页.Append("<li class=""sky""><h1>" & 日期.AddDays(日 - 1).Day & "日（" & 日名(日 - 1) & "）</h1>" & vbLf)
            页.Append(图标(日字段(数据, 日, 1)) & 图标(日字段(数据, 日, 2)) & vbLf)
            页.Append("<p title=""" & 日字段(数据, 日, 0) & """ class=""wea"">" & 日字段(数据, 日, 0) & "</p>" & vbLf)
            页.Append("<p class=""tem""><span>" & 日字段(数据, 日, 3) & "</span>/<i>" & 日字段(数据, 日, 4) & "℃</i></p>" & vbLf)
            页.Append("<p class=""win""><em><span title=""" & 日字段(数据, 日, 5) & """ class=""w""></span><span title=""" & 日字段(数据, 日, 6) &
                      """ class=""w""></span></em><i>" & 日字段(数据, 日, 7) & "</i>" & vbLf & "</p></li>" & vbLf)
        Next
        页.Append("</ul>" & vbLf & "</body></html>" & vbLf)
        Return 页.ToString()
    End Function

    Private Function 图标(代码 As String) As String
        Return If(代码 = "", "<big class=""png40""></big>", "<big class=""png40 " & 代码 & """></big>")
    End Function
End Module
