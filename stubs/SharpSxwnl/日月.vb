' Stand-in for SharpSxwnl, the outside astronomy/calendar library (寿星万年历) that no package registry serves.
' This file: SZJ (rise, set and transit of sun and moon, civil twilight, for a place and days) and sun_moon
' (mean and true solar time, equation of time, the moon's lit fraction), with the members the program calls.
' Longitudes are in radians, west positive (east negative); time zones as −(UTC offset) in hours (−8 for UTC+8).
Namespace SharpSxwnl

    Public Module SZJ

        Public rts As New LunarInfoListT(Of LunarInfoListT(Of Double))

        Private Const 日出高度 As Double = -50.0 / 60   ' refraction 34′ plus the sun's radius 16′
        Private Const 民用晨昏 As Double = -6.0

        ''' <summary>Fills rts with n days from jd (day number from J2000, the local day), at longitude J,
        ''' latitude W, time zone tz.</summary>
        Public Sub calcRTS(jd As Double, n As Double, J As Double, W As Double, tz As Double)
            rts.Clear()
            For i As Integer = 0 To CInt(n) - 1
                Dim r As New LunarInfoListT(Of Double)
                ' Local midnight of that day, in UT.
                Dim 零时 As Double = Math.Floor(jd + 0.5) + i - 0.5 + tz / 24
                Dim 太阳 As Func(Of Double, Double) = Function(u) 太阳高度(u, J, W)
                Dim 月亮 As Func(Of Double, Double) = Function(u) 月亮高度(u, J, W)
                Dim 出, 落, 明, 昏 As Double
                出 = 穿越(太阳, 日出高度 * 天文.度, 零时, True)
                落 = 穿越(太阳, 日出高度 * 天文.度, 零时, False)
                明 = 穿越(太阳, 民用晨昏 * 天文.度, 零时, True)
                昏 = 穿越(太阳, 民用晨昏 * 天文.度, 零时, False)
                r.s = 时刻(出, 零时) : r.j = 时刻(落, 零时)
                r.c = 时刻(明, 零时) : r.h鼎 = 时刻(昏, 零时)
                r.z = 时刻(中天(Function(u) 太阳时角(u, J), 零时), 零时)
                r.sj = 时长(出, 落) : r.ch = 时长(明, 昏)
                ' The moon's rise/set altitude: parallax 0.7275·π less refraction 34′, as π changes little in a day.
                Dim α, δ, 距 As Double
                天文.月亮赤道(零时 + 0.5 + 天文.ΔT(零时), α, δ, 距)
                Dim 月高 As Double = 0.7275 * Math.Asin(6378.14 / 距) - 34.0 / 60 * 天文.度
                r.Ms = 时刻(穿越(月亮, 月高, 零时, True), 零时)
                r.Mj = 时刻(穿越(月亮, 月高, 零时, False), 零时)
                r.Mz = 时刻(中天(Function(u) 月亮时角(u, J), 零时), 零时)
                rts.Add(r)
            Next
        End Sub

        Private Function 高度(δ As Double, H As Double, W As Double) As Double
            Return Math.Asin(Math.Sin(W) * Math.Sin(δ) + Math.Cos(W) * Math.Cos(δ) * Math.Cos(H))
        End Function

        Private Function 太阳时角(u As Double, J As Double) As Double
            Dim α, δ As Double
            天文.太阳赤道(u + 天文.ΔT(u), α, δ)
            Return 天文.恒星时(u) - J - α
        End Function

        Private Function 太阳高度(u As Double, J As Double, W As Double) As Double
            Dim α, δ As Double
            天文.太阳赤道(u + 天文.ΔT(u), α, δ)
            Return 高度(δ, 天文.恒星时(u) - J - α, W)
        End Function

        Private Function 月亮时角(u As Double, J As Double) As Double
            Dim α, δ, 距 As Double
            天文.月亮赤道(u + 天文.ΔT(u), α, δ, 距)
            Return 天文.恒星时(u) - J - α
        End Function

        Private Function 月亮高度(u As Double, J As Double, W As Double) As Double
            Dim α, δ, 距 As Double
            天文.月亮赤道(u + 天文.ΔT(u), α, δ, 距)
            Return 高度(δ, 天文.恒星时(u) - J - α, W)
        End Function

        ''' <summary>First instant in the day from 零时 at which f crosses h upwards (or downwards); NaN if none.</summary>
        Private Function 穿越(f As Func(Of Double, Double), h As Double, 零时 As Double, 向上 As Boolean) As Double
            Const 步 As Double = 1 / 48.0
            Dim a As Double = 零时, fa As Double = f(a) - h
            For k As Integer = 1 To 48
                Dim b As Double = 零时 + k * 步, fb As Double = f(b) - h
                If (向上 AndAlso fa < 0 AndAlso fb >= 0) OrElse (Not 向上 AndAlso fa >= 0 AndAlso fb < 0) Then
                    Return 求根(f, h, a, b, fa, fb)
                End If
                a = b : fa = fb
            Next
            Return Double.NaN
        End Function

        ''' <summary>Upper transit (hour angle 0) within the day, NaN if none.</summary>
        Private Function 中天(时角 As Func(Of Double, Double), 零时 As Double) As Double
            Dim g As Func(Of Double, Double) = Function(u) 天文.归半(时角(u))
            Dim 步 As Double = 1 / 48.0
            Dim a As Double = 零时, ga As Double = g(a)
            For k As Integer = 1 To 48
                Dim b As Double = 零时 + k * 步, gb As Double = g(b)
                If ga < 0 AndAlso gb >= 0 AndAlso gb - ga < Math.PI Then Return 求根(g, 0, a, b, ga, gb)
                a = b : ga = gb
            Next
            Return Double.NaN
        End Function

        Private Function 求根(f As Func(Of Double, Double), h As Double, a As Double, b As Double, fa As Double, fb As Double) As Double
            For i As Integer = 1 To 40
                Dim m As Double = (a + b) / 2
                If b - a < 0.000001 Then Exit For
                Dim fm As Double = f(m) - h
                If (fa < 0) = (fm < 0) Then a = m : fa = fm Else b = m : fb = fm
            Next
            Return (a + b) / 2
        End Function

        Private Function 时刻(u As Double, 零时 As Double) As String
            If Double.IsNaN(u) Then Return ""
            Return 时分秒((u - 零时) * 86400)
        End Function

        Private Function 时长(a As Double, b As Double) As String
            If Double.IsNaN(a) OrElse Double.IsNaN(b) OrElse b < a Then Return ""
            Return 时分秒((b - a) * 86400)
        End Function

        Friend Function 时分秒(秒 As Double) As String
            Dim s As Integer = CInt(Math.Round(秒))
            s = ((s Mod 86400) + 86400) Mod 86400
            Return (s \ 3600).ToString("00") & ":" & (s \ 60 Mod 60).ToString("00") & ":" & (s Mod 60).ToString("00")
        End Function

    End Module

    Public Class sun_moon

        Private 平太阳时, 真太阳时, 时差, 照亮 As Double

        ''' <summary>T: instant in days from J2000 (TT); L: longitude (west positive); fa: latitude; high: height.</summary>
        Public Sub calc(T As Double, L As Double, fa As Double, high As Double)
            Dim u As Double = T - 天文.ΔT(T)
            ' Local mean solar time: UT moved by the (east) longitude.
            平太阳时 = 日内(u + 0.5 - L / 天文.二派)
            ' Equation of time: mean longitude of the sun less its apparent right ascension (Meeus ch. 28).
            Dim τ As Double = T / 365250.0
            Dim L0 As Double = (280.4664567 + 360007.6982779 * τ + 0.03032028 * τ * τ + τ * τ * τ / 49931 - τ ^ 4 / 15300 - τ ^ 5 / 2000000) * 天文.度
            Dim α, δ, dψ, dε As Double
            天文.太阳赤道(T, α, δ)
            天文.章动(T / 36525.0, dψ, dε)
            Dim ε As Double = 天文.黄赤交角(T / 36525.0) + dε
            时差 = 天文.归半(L0 - 0.0057183 * 天文.度 - α + dψ * Math.Cos(ε)) / 天文.二派
            真太阳时 = 日内(平太阳时 + 时差)
            照亮 = 天文.月亮照亮(T)
        End Sub

        Private Shared Function 日内(x As Double) As Double
            Return x - Math.Floor(x)
        End Function

        ''' <summary>"平太阳 HH:MM:SS 真太阳 HH:MM:SS" / "时差 ±m分s.s秒 月亮被照亮 xx.xx%".</summary>
        Public Function toText(fs As Double) As String
            Dim 秒 As Double = 时差 * 86400
            Dim 号 As String = If(秒 < 0, "-", "+")
            秒 = Math.Abs(秒)
            Dim 分 As Integer = CInt(Math.Floor(秒 / 60))
            Return "平太阳 " & SZJ.时分秒(平太阳时 * 86400) & " 真太阳 " & SZJ.时分秒(真太阳时 * 86400) & vbCrLf &
                   "时差 " & 号 & 分 & "分" & (秒 - 分 * 60).ToString("0.0") & "秒 月亮被照亮 " & (照亮 * 100).ToString("0.00") & "%"
        End Function

    End Class

End Namespace
