' Stand-in for SharpSxwnl, the outside astronomy/calendar library (寿星万年历) that no package registry serves.
' This file: JD (Julian day and ΔT), JWdata (place codes) and LunarHelper (small conversions), with the members
' the program calls, plus the date conversions the rest of the stand-in and the Clock calendar module share.
' Dates before 1582-10-15 are Julian-calendar dates, later ones Gregorian; years are astronomical (0 = 1 BC).
Namespace SharpSxwnl

    Public Module JD

        Private 年, 月, 日, 时, 分 As Integer
        Private 秒 As Double

        ''' <summary>Splits a Julian day into calendar date and time of day (kept for the next conversion).</summary>
        Public Sub setFromJD(jd As Double)
            Dim 整 As Integer = CInt(Math.Floor(jd + 0.5))
            儒略日转日期(整, 年, 月, 日)
            Dim f As Double = (jd + 0.5 - 整) * 24
            时 = CInt(Math.Floor(f)) : f = (f - 时) * 60
            分 = CInt(Math.Floor(f)) : 秒 = (f - 分) * 60
        End Sub

        ''' <summary>ΔT (TT − UT) in days at jd2000 (days from J2000).</summary>
        Public Function deltatT2(jd2000 As Double) As Double
            Return 天文.ΔT(jd2000)
        End Function

        ''' <summary>Julian day number (the JD at noon) of a calendar date.</summary>
        Public Function 儒略日数(y As Integer, m As Integer, d As Integer) As Integer
            Dim 格里 As Boolean = y > 1582 OrElse (y = 1582 AndAlso (m > 10 OrElse (m = 10 AndAlso d >= 15)))
            If m <= 2 Then y -= 1 : m += 12
            Dim B As Integer = 0
            If 格里 Then
                Dim A As Integer = CInt(Math.Floor(y / 100.0))
                B = 2 - A + CInt(Math.Floor(A / 4.0))
            End If
            Return CInt(Math.Floor(365.25 * (y + 4716)) + Math.Floor(30.6001 * (m + 1))) + d + B - 1524
        End Function

        ''' <summary>Calendar date of a Julian day number.</summary>
        Public Sub 儒略日转日期(jdn As Integer, ByRef y As Integer, ByRef m As Integer, ByRef d As Integer)
            Dim A As Long = jdn
            If jdn >= 2299161 Then
                Dim α As Long = CLng(Math.Floor((jdn - 1867216.25) / 36524.25))
                A = jdn + 1 + α - CLng(Math.Floor(α / 4.0))
            End If
            Dim B As Long = A + 1524
            Dim C As Long = CLng(Math.Floor((B - 122.1) / 365.25))
            Dim D0 As Long = CLng(Math.Floor(365.25 * C))
            Dim E As Long = CLng(Math.Floor((B - D0) / 30.6001))
            d = CInt(B - D0 - CLng(Math.Floor(30.6001 * E)))
            m = CInt(If(E < 14, E - 1, E - 13))
            y = CInt(If(m > 2, C - 4716, C - 4715))
        End Sub

        Public Function 是闰年(y As Integer) As Boolean
            If y > 1582 Then Return (y Mod 4 = 0 AndAlso y Mod 100 <> 0) OrElse y Mod 400 = 0
            Return y Mod 4 = 0
        End Function

        ''' <summary>Days in a month; October 1582 has 21 (the 5th to the 14th were dropped).</summary>
        Public Function 月天数(y As Integer, m As Integer) As Integer
            If y = 1582 AndAlso m = 10 Then Return 21
            Select Case m
                Case 2 : Return If(是闰年(y), 29, 28)
                Case 4, 6, 9, 11 : Return 30
                Case Else : Return 31
            End Select
        End Function

        ''' <summary>"yyyy-MM-dd HH:mm:ss" of an instant given as days from J2000 in a local time scale.</summary>
        Friend Function 时间文本(t As Double) As String
            Dim 整 As Integer = CInt(Math.Floor(t + 0.5))
            Dim y, m, d As Integer
            儒略日转日期(整 + 2451545, y, m, d)
            Dim 秒数 As Integer = CInt(Math.Round((t + 0.5 - 整) * 86400))
            If 秒数 >= 86400 Then Return 时间文本(整 + 0.5)
            Return 日期文本(y, m, d) & " " & (秒数 \ 3600).ToString("00") & ":" & (秒数 \ 60 Mod 60).ToString("00") & ":" & (秒数 Mod 60).ToString("00")
        End Function

        Friend Function 日期文本(y As Integer, m As Integer, d As Integer) As String
            Return If(y < 0, "-" & (-y).ToString("0000"), y.ToString("0000")) & "-" & m.ToString("00") & "-" & d.ToString("00")
        End Function

    End Module

    Public Module JWdata

        ''' <summary>Longitude in radians, west positive (east longitudes are negative).</summary>
        Public Property J As Double
        ''' <summary>Latitude in radians, north positive.</summary>
        Public Property W As Double

        ''' <summary>Reads a 4-character place code, each character a base-62 digit (0-9, A-Z, a-z):
        ''' latitude degrees, latitude minutes, longitude degrees − 73, longitude minutes (north, east).</summary>
        Public Sub JWdecode(code As String)
            Const 数字 As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
            Dim v(3) As Integer
            For i As Integer = 0 To 3
                v(i) = 数字.IndexOf(code(i))
            Next
            W = (v(0) + v(1) / 60.0) * 天文.度
            J = -(v(2) + 73 + v(3) / 60.0) * 天文.度
        End Sub

    End Module

    Public Module LunarHelper

        ''' <summary>Year text to astronomical year; −10000 when the text is no year.</summary>
        Public Function year2Ayear(s As String) As Double
            Dim y As Double
            If Not Double.TryParse(s, y) Then Return -10000
            Return Math.Floor(y)
        End Function

        Public Function Ayear2year(y As Double) As String
            Return CStr(Math.Floor(y))
        End Function

        ''' <summary>Milliseconds from 1970-01-01 00:00 UTC to d (d read as local time unless it says UTC).</summary>
        Public Function NowUTCmsSince19700101(d As Date) As Double
            Return (d.ToUniversalTime() - New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalMilliseconds
        End Function

        Public Function int2(x As Double) As Double
            Return Math.Floor(x)
        End Function

        ''' <summary>Radians as signed degrees and minutes, e.g. "+116°23'".</summary>
        Public Function rad2str2(rad As Double) As String
            Dim 分 As Long = CLng(Math.Round(Math.Abs(rad) / 天文.度 * 60))
            Return If(rad < 0, "-", "+") & (分 \ 60) & "°" & (分 Mod 60).ToString("00") & "'"
        End Function

    End Module

End Namespace
