' Stand-in for SharpSxwnl, the outside astronomy/calendar library (寿星万年历) that no package registry serves.
' This file: the astronomy that every other part of the stand-in rests on, from standard published formulas:
' the sun from the main terms of VSOP87 (Earth), the moon from the main terms of ELP-2000/82 (Meeus ch. 47),
' nutation (main terms), ΔT (Espenak-Meeus polynomials), solar terms, and new moons as mean phase plus
' periodic terms (Meeus ch. 49). Time t is counted in days from J2000.0 (JD 2451545.0), dynamical time (TT)
' unless a name says UT.
Namespace SharpSxwnl

    ''' <summary>
    ''' The sun and moon here come only from short lists of main terms, while the library evaluates
    ''' much longer series. Solar-term and new-moon instants can therefore differ from the library's
    ''' by seconds or more, and an event close to midnight may fall on a neighbouring day.
    ''' </summary>
    Friend Module 天文

        Friend Const 度 As Double = Math.PI / 180.0
        Friend Const 角秒 As Double = 度 / 3600.0
        Friend Const 二派 As Double = 2.0 * Math.PI
        Friend Const 回归年 As Double = 365.2422
        Friend Const 朔望月 As Double = 29.530588861

        ' VSOP87 Earth, heliocentric ecliptic longitude L and radius R, in triples A, B, C: A·cos(B + C·τ), τ in millennia.
        Private ReadOnly L0 As Double() = {175347046, 0, 0, 3341656, 4.6692568, 6283.07585, 34894, 4.6261, 12566.1517,
            3497, 2.7441, 5753.3849, 3418, 2.8289, 3.5231, 3136, 3.6277, 77713.7715, 2676, 4.4181, 7860.4194,
            2343, 6.1352, 3930.2097, 1324, 0.7425, 11506.7698, 1273, 2.0371, 529.691, 1199, 1.1096, 1577.3435,
            990, 5.233, 5884.927, 902, 2.045, 26.298, 857, 3.508, 398.149, 780, 1.179, 5223.694, 753, 2.533, 5507.553,
            505, 4.583, 18849.228, 492, 4.205, 775.523, 357, 2.92, 0.067, 317, 5.849, 11790.629, 284, 1.899, 796.298,
            271, 0.315, 10977.079, 243, 0.345, 5486.778, 206, 4.806, 2544.314, 205, 1.869, 5573.143, 202, 2.458, 6069.777,
            156, 0.833, 213.299, 132, 3.411, 2942.463, 126, 1.083, 20.775, 115, 0.645, 0.98, 103, 0.636, 4694.003,
            102, 0.976, 15720.839, 102, 4.267, 7.114, 99, 6.21, 2146.17, 98, 0.68, 155.42, 86, 5.98, 161000.69,
            85, 1.3, 6275.96, 85, 3.67, 71430.7, 80, 1.81, 17260.15, 79, 3.04, 12036.46, 75, 1.76, 5088.63,
            74, 3.5, 3154.69, 74, 4.68, 801.82, 70, 0.83, 9437.76, 62, 3.98, 8827.39, 61, 1.82, 7084.9,
            57, 2.78, 6286.6, 56, 4.39, 14143.5, 56, 3.47, 6279.55, 52, 0.19, 12139.55, 52, 1.33, 1748.02,
            51, 0.28, 5856.48, 49, 0.49, 1194.45, 41, 5.37, 8429.24, 41, 2.4, 19651.05, 39, 6.17, 10447.39,
            37, 6.04, 10213.29, 37, 2.57, 1059.38, 36, 1.71, 2352.87, 36, 1.78, 6812.77, 33, 0.59, 17789.85,
            30, 0.44, 83996.85, 30, 2.74, 1349.87, 25, 3.16, 4690.48}
        Private ReadOnly L1 As Double() = {628331966747.0, 0, 0, 206059, 2.678235, 6283.07585, 4303, 2.6351, 12566.1517,
            425, 1.59, 3.523, 119, 5.796, 26.298, 109, 2.966, 1577.344, 93, 2.59, 18849.23, 72, 1.14, 529.69,
            68, 1.87, 398.15, 67, 4.41, 5507.55, 59, 2.89, 5223.69, 56, 2.17, 155.42, 45, 0.4, 796.3, 36, 0.47, 775.52,
            29, 2.65, 7.11, 21, 5.34, 0.98, 19, 1.85, 5486.78, 19, 4.97, 213.3, 17, 2.99, 6275.96, 16, 0.03, 2544.31,
            16, 1.43, 2146.17, 15, 1.21, 10977.08, 12, 2.83, 1748.02, 12, 3.26, 5088.63, 12, 5.27, 1194.45,
            12, 2.08, 4694, 11, 0.77, 553.57, 10, 1.3, 6286.6, 10, 4.24, 1349.87, 9, 2.7, 242.73, 9, 5.64, 951.72,
            8, 5.3, 2352.87, 6, 2.65, 9437.76, 6, 4.67, 4690.48}
        Private ReadOnly L2 As Double() = {52919, 0, 0, 8720, 1.0721, 6283.0758, 309, 0.867, 12566.152, 27, 0.05, 3.52,
            16, 5.19, 26.3, 16, 3.68, 155.42, 10, 0.76, 18849.23, 9, 2.06, 77713.77, 7, 0.83, 775.52, 5, 4.66, 1577.34,
            4, 1.03, 7.11, 4, 3.44, 5573.14, 3, 5.14, 796.3, 3, 6.05, 5507.55, 3, 1.19, 242.73, 3, 6.12, 529.69,
            3, 0.31, 398.15, 3, 2.28, 553.57, 2, 4.38, 5223.69, 2, 3.75, 0.98}
        Private ReadOnly L3 As Double() = {289, 5.844, 6283.076, 35, 0, 0, 17, 5.49, 12566.15, 3, 5.2, 155.42,
            1, 4.72, 3.52, 1, 5.3, 18849.23, 1, 5.97, 242.73}
        Private ReadOnly L4 As Double() = {114, 3.142, 0, 8, 4.13, 6283.08, 1, 3.84, 12566.15}
        Private ReadOnly L5 As Double() = {1, 3.14, 0}
        Private ReadOnly R0 As Double() = {100013989, 0, 0, 1670700, 3.0984635, 6283.07585, 13956, 3.05525, 12566.1517,
            3084, 5.1985, 77713.7715, 1628, 1.1739, 5753.3849, 1576, 2.8469, 7860.4194, 925, 5.453, 11506.77,
            542, 4.564, 3930.21, 472, 3.661, 5884.927, 346, 0.964, 5507.553, 329, 5.9, 5223.694, 307, 0.299, 5573.143,
            243, 4.273, 11790.629, 212, 5.847, 1577.344, 186, 5.022, 10977.079, 175, 3.012, 18849.228,
            110, 5.055, 5486.778, 98, 0.89, 6069.78, 86, 5.69, 15720.84, 86, 1.27, 161000.69, 65, 0.27, 17260.15,
            63, 0.92, 529.69, 57, 2.01, 83996.85, 56, 5.24, 71430.7, 49, 3.25, 2544.31, 47, 2.58, 775.52,
            45, 5.54, 9437.76, 43, 6.01, 6275.96, 39, 5.36, 4694, 38, 2.39, 8827.39, 37, 0.83, 19651.05,
            37, 4.9, 12139.55, 36, 1.67, 12036.46, 35, 1.84, 2942.46, 33, 0.24, 7084.9, 32, 0.18, 5088.63,
            32, 1.78, 398.15, 28, 1.21, 6286.6, 28, 1.9, 6279.55, 26, 4.59, 10447.39}
        Private ReadOnly R1 As Double() = {103019, 1.10749, 6283.07585, 1721, 1.0644, 12566.1517, 702, 3.142, 0,
            32, 1.02, 18849.23, 31, 2.84, 5507.55, 25, 1.32, 5223.69, 18, 1.42, 1577.34, 10, 5.91, 10977.08,
            9, 1.42, 6275.96, 9, 0.27, 5486.78}
        Private ReadOnly R2 As Double() = {4359, 5.7846, 6283.0758, 124, 5.579, 12566.152, 12, 3.14, 0,
            9, 3.63, 77713.77, 6, 1.87, 5573.14, 3, 5.47, 18849.23}
        Private ReadOnly R3 As Double() = {145, 4.273, 6283.076, 7, 3.92, 12566.15}
        Private ReadOnly R4 As Double() = {4, 2.56, 6283.08}

        ' ELP-2000/82 main periodic terms (Meeus table 47.A): D, M, M', F, Σl (1e-6 °), Σr (1e-3 km).
        Private ReadOnly 月经距 As Integer() = {
            0, 0, 1, 0, 6288774, -20905355, 2, 0, -1, 0, 1274027, -3699111, 2, 0, 0, 0, 658314, -2955968,
            0, 0, 2, 0, 213618, -569925, 0, 1, 0, 0, -185116, 48888, 0, 0, 0, 2, -114332, -3149,
            2, 0, -2, 0, 58793, 246158, 2, -1, -1, 0, 57066, -152138, 2, 0, 1, 0, 53322, -170733,
            2, -1, 0, 0, 45758, -204586, 0, 1, -1, 0, -40923, -129620, 1, 0, 0, 0, -34720, 108743,
            0, 1, 1, 0, -30383, 104755, 2, 0, 0, -2, 15327, 10321, 0, 0, 1, 2, -12528, 0,
            0, 0, 1, -2, 10980, 79661, 4, 0, -1, 0, 10675, -34782, 0, 0, 3, 0, 10034, -23210,
            4, 0, -2, 0, 8548, -21636, 2, 1, -1, 0, -7888, 24208, 2, 1, 0, 0, -6766, 30824,
            1, 0, -1, 0, -5163, -8379, 1, 1, 0, 0, 4987, -16675, 2, -1, 1, 0, 4036, -12831,
            2, 0, 2, 0, 3994, -10445, 4, 0, 0, 0, 3861, -11650, 2, 0, -3, 0, 3665, 14403,
            0, 1, -2, 0, -2689, -7003, 2, 0, -1, 2, -2602, 0, 2, -1, -2, 0, 2390, 10056,
            1, 0, 1, 0, -2348, 6322, 2, -2, 0, 0, 2236, -9884, 0, 1, 2, 0, -2120, 5751,
            0, 2, 0, 0, -2069, 0, 2, -2, -1, 0, 2048, -4950, 2, 0, 1, -2, -1773, 4130,
            2, 0, 0, 2, -1595, 0, 4, -1, -1, 0, 1215, -3958, 0, 0, 2, 2, -1110, 0,
            3, 0, -1, 0, -892, 3258, 2, 1, 1, 0, -810, 2616, 4, -1, -2, 0, 759, -1897,
            0, 2, -1, 0, -713, -2117, 2, 2, -1, 0, -700, 2354, 2, 1, -2, 0, 691, 0,
            2, -1, 0, -2, 596, 0, 4, 0, 1, 0, 549, -1423, 0, 0, 4, 0, 537, -1117,
            4, -1, 0, 0, 520, -1571, 1, 0, -2, 0, -487, -1739, 2, 1, 0, -2, -399, 0,
            0, 0, 2, -2, -381, -4421, 1, 1, 1, 0, 351, 0, 3, 0, -2, 0, -340, 0,
            4, 0, -3, 0, 330, 0, 2, -1, 2, 0, 327, 0, 0, 2, 1, 0, -323, 1165,
            1, 1, -1, 0, 299, 0, 2, 0, 3, 0, 294, 0, 2, 0, -1, -2, 0, 8752}
        ' Meeus table 47.B: D, M, M', F, Σb (1e-6 °).
        Private ReadOnly 月纬 As Integer() = {
            0, 0, 0, 1, 5128122, 0, 0, 1, 1, 280602, 0, 0, 1, -1, 277693, 2, 0, 0, -1, 173237,
            2, 0, -1, 1, 55413, 2, 0, -1, -1, 46271, 2, 0, 0, 1, 32573, 0, 0, 2, 1, 17198,
            2, 0, 1, -1, 9266, 0, 0, 2, -1, 8822, 2, -1, 0, -1, 8216, 2, 0, -2, -1, 4324,
            2, 0, 1, 1, 4200, 2, 1, 0, -1, -3359, 2, -1, -1, 1, 2463, 2, -1, 0, 1, 2211,
            2, -1, -1, -1, 2065, 0, 1, -1, -1, -1870, 4, 0, -1, -1, 1828, 0, 1, 0, 1, -1794,
            0, 0, 0, 3, -1749, 0, 1, -1, 1, -1565, 1, 0, 0, 1, -1491, 0, 1, 1, 1, -1475,
            0, 1, 1, -1, -1410, 0, 1, 0, -1, -1344, 1, 0, 0, -1, -1335, 0, 0, 3, 1, 1107,
            4, 0, 0, -1, 1021, 4, 0, -1, 1, 833, 0, 0, 1, -3, 777, 4, 0, -2, 1, 671,
            2, 0, 0, -3, 607, 2, 0, 2, -1, 596, 2, -1, 1, -1, 491, 2, 0, -2, 1, -451,
            0, 0, 3, -1, 439, 2, 0, 2, 1, 422, 2, 0, -3, -1, 421, 2, 1, -1, 1, -366,
            2, 1, 0, 1, -351, 4, 0, 0, 1, 331, 2, -1, 1, 1, 315, 2, -2, 0, -1, 302,
            0, 0, 1, 3, -283, 2, 1, 1, -1, -229, 1, 1, 0, -1, 223, 1, 1, 0, 1, 223,
            0, 1, -2, -1, -220, 2, 1, -1, -1, -220, 1, 0, 1, 1, -185, 2, -1, -2, -1, 181,
            0, 1, 2, 1, -177, 4, 0, -2, -1, 176, 4, -1, -1, -1, 166, 1, 0, 1, -1, -164,
            4, 0, 1, -1, 132, 1, 0, -1, -1, -119, 4, -1, 0, -1, 115, 2, -2, 0, 1, 107}

        Private Function 级数(表 As Double(), τ As Double) As Double
            Dim s As Double = 0
            For i As Integer = 0 To 表.Length - 1 Step 3
                s += 表(i) * Math.Cos(表(i + 1) + 表(i + 2) * τ)
            Next
            Return s
        End Function

        ''' <summary>Angle reduced to 0 … 2π.</summary>
        Friend Function 归一(a As Double) As Double
            a = a Mod 二派
            If a < 0 Then a += 二派
            Return a
        End Function

        ''' <summary>Angle reduced to −π … π.</summary>
        Friend Function 归半(a As Double) As Double
            a = 归一(a)
            If a > Math.PI Then a -= 二派
            Return a
        End Function

        ''' <summary>Nutation in longitude and obliquity (radians), main terms; T in Julian centuries.</summary>
        Friend Sub 章动(T As Double, ByRef 黄经章动 As Double, ByRef 交角章动 As Double)
            Dim Ω As Double = (125.04452 - 1934.136261 * T) * 度
            Dim Ls As Double = (280.4665 + 36000.7698 * T) * 度
            Dim Lm As Double = (218.3165 + 481267.8813 * T) * 度
            黄经章动 = (-17.2 * Math.Sin(Ω) - 1.32 * Math.Sin(2 * Ls) - 0.23 * Math.Sin(2 * Lm) + 0.21 * Math.Sin(2 * Ω)) * 角秒
            交角章动 = (9.2 * Math.Cos(Ω) + 0.57 * Math.Cos(2 * Ls) + 0.1 * Math.Cos(2 * Lm) - 0.09 * Math.Cos(2 * Ω)) * 角秒
        End Sub

        ''' <summary>Mean obliquity of the ecliptic (radians).</summary>
        Friend Function 黄赤交角(T As Double) As Double
            Return (84381.448 - 46.815 * T - 0.00059 * T * T + 0.001813 * T * T * T) * 角秒
        End Function

        ''' <summary>Earth-sun distance in AU.</summary>
        Friend Function 日地距(t As Double) As Double
            Dim τ As Double = t / 365250.0
            Return (级数(R0, τ) + τ * (级数(R1, τ) + τ * (级数(R2, τ) + τ * (级数(R3, τ) + τ * 级数(R4, τ))))) / 100000000.0
        End Function

        ''' <summary>Apparent geocentric longitude of the sun (radians, 0 … 2π), true equinox of date.</summary>
        Friend Function 太阳视黄经(t As Double) As Double
            Dim τ As Double = t / 365250.0
            Dim L As Double = (级数(L0, τ) + τ * (级数(L1, τ) + τ * (级数(L2, τ) + τ * (级数(L3, τ) + τ * (级数(L4, τ) + τ * 级数(L5, τ)))))) / 100000000.0
            Dim dψ, dε As Double
            章动(t / 36525.0, dψ, dε)
            Return 归一(L + Math.PI - 0.09033 * 角秒 + dψ - 20.4898 * 角秒 / 日地距(t))
        End Function

        ''' <summary>Apparent right ascension and declination of the sun (radians).</summary>
        Friend Sub 太阳赤道(t As Double, ByRef α As Double, ByRef δ As Double)
            Dim λ As Double = 太阳视黄经(t)
            Dim dψ, dε As Double
            章动(t / 36525.0, dψ, dε)
            Dim ε As Double = 黄赤交角(t / 36525.0) + dε
            α = 归一(Math.Atan2(Math.Sin(λ) * Math.Cos(ε), Math.Cos(λ)))
            δ = Math.Asin(Math.Sin(ε) * Math.Sin(λ))
        End Sub

        ''' <summary>Apparent geocentric ecliptic position of the moon: λ, β (radians), distance (km).</summary>
        Friend Sub 月亮黄道(t As Double, ByRef λ As Double, ByRef β As Double, ByRef 距离 As Double)
            Dim 世纪 As Double = t / 36525.0
            Dim T2 As Double = 世纪 * 世纪, T3 As Double = T2 * 世纪, T4 As Double = T3 * 世纪
            Dim Lp As Double = (218.3164477 + 481267.88123421 * 世纪 - 0.0015786 * T2 + T3 / 538841.0 - T4 / 65194000.0) * 度
            Dim D As Double = (297.8501921 + 445267.1114034 * 世纪 - 0.0018819 * T2 + T3 / 545868.0 - T4 / 113065000.0) * 度
            Dim M As Double = (357.5291092 + 35999.0502909 * 世纪 - 0.0001536 * T2 + T3 / 24490000.0) * 度
            Dim Mp As Double = (134.9633964 + 477198.8675055 * 世纪 + 0.0087414 * T2 + T3 / 69699.0 - T4 / 14712000.0) * 度
            Dim F As Double = (93.272095 + 483202.0175233 * 世纪 - 0.0036539 * T2 - T3 / 3526000.0 + T4 / 863310000.0) * 度
            Dim A1 As Double = (119.75 + 131.849 * 世纪) * 度
            Dim A2 As Double = (53.09 + 479264.29 * 世纪) * 度
            Dim A3 As Double = (313.45 + 481266.484 * 世纪) * 度
            Dim E As Double = 1 - 0.002516 * 世纪 - 0.0000074 * T2
            Dim sl As Double = 0, sr As Double = 0, sb As Double = 0
            For i As Integer = 0 To 月经距.Length - 1 Step 6
                Dim 幅角 As Double = 月经距(i) * D + 月经距(i + 1) * M + 月经距(i + 2) * Mp + 月经距(i + 3) * F
                Dim e因子 As Double = If(月经距(i + 1) = 0, 1.0, If(Math.Abs(月经距(i + 1)) = 1, E, E * E))
                sl += 月经距(i + 4) * e因子 * Math.Sin(幅角)
                sr += 月经距(i + 5) * e因子 * Math.Cos(幅角)
            Next
            For i As Integer = 0 To 月纬.Length - 1 Step 5
                Dim 幅角 As Double = 月纬(i) * D + 月纬(i + 1) * M + 月纬(i + 2) * Mp + 月纬(i + 3) * F
                Dim e因子 As Double = If(月纬(i + 1) = 0, 1.0, If(Math.Abs(月纬(i + 1)) = 1, E, E * E))
                sb += 月纬(i + 4) * e因子 * Math.Sin(幅角)
            Next
            sl += 3958 * Math.Sin(A1) + 1962 * Math.Sin(Lp - F) + 318 * Math.Sin(A2)
            sb += -2235 * Math.Sin(Lp) + 382 * Math.Sin(A3) + 175 * Math.Sin(A1 - F) + 175 * Math.Sin(A1 + F) +
                  127 * Math.Sin(Lp - Mp) - 115 * Math.Sin(Lp + Mp)
            Dim dψ, dε As Double
            章动(世纪, dψ, dε)
            λ = 归一(Lp + sl / 1000000.0 * 度 + dψ)
            β = sb / 1000000.0 * 度
            距离 = 385000.56 + sr / 1000.0
        End Sub

        ''' <summary>Apparent right ascension and declination of the moon (radians), and its distance (km).</summary>
        Friend Sub 月亮赤道(t As Double, ByRef α As Double, ByRef δ As Double, ByRef 距离 As Double)
            Dim λ, β As Double
            月亮黄道(t, λ, β, 距离)
            Dim dψ, dε As Double
            章动(t / 36525.0, dψ, dε)
            Dim ε As Double = 黄赤交角(t / 36525.0) + dε
            α = 归一(Math.Atan2(Math.Sin(λ) * Math.Cos(ε) - Math.Tan(β) * Math.Sin(ε), Math.Cos(λ)))
            δ = Math.Asin(Math.Sin(β) * Math.Cos(ε) + Math.Cos(β) * Math.Sin(ε) * Math.Sin(λ))
        End Sub

        ''' <summary>Apparent Greenwich sidereal time (radians) at UT instant tUT (days from J2000).</summary>
        Friend Function 恒星时(tUT As Double) As Double
            Dim T As Double = tUT / 36525.0
            Dim θ As Double = 280.46061837 + 360.98564736629 * tUT + 0.000387933 * T * T - T * T * T / 38710000.0
            Dim dψ, dε As Double
            章动(T, dψ, dε)
            Return 归一(θ * 度 + dψ * Math.Cos(黄赤交角(T) + dε))
        End Function

        ''' <summary>ΔT = TT − UT in seconds for a decimal year (Espenak-Meeus 2006 polynomials).</summary>
        Friend Function ΔT秒(y As Double) As Double
            ' In this stub, ΔT comes only from the Espenak-Meeus polynomials, while the library
            ' reckons it from its own piecewise table. Instants far from the present, where ΔT is
            ' least certain, can differ between the two.
            Dim u, t As Double
            If y < -500 OrElse y >= 2150 Then
                u = (y - 1820) / 100
                Return -20 + 32 * u * u
            ElseIf y < 500 Then
                u = y / 100
                Return 10583.6 + u * (-1014.41 + u * (33.78311 + u * (-5.952053 + u * (-0.1798452 + u * (0.022174192 + u * 0.0090316521)))))
            ElseIf y < 1600 Then
                u = (y - 1000) / 100
                Return 1574.2 + u * (-556.01 + u * (71.23472 + u * (0.319781 + u * (-0.8503463 + u * (-0.005050998 + u * 0.0083572073)))))
            ElseIf y < 1700 Then
                t = y - 1600
                Return 120 - 0.9808 * t - 0.01532 * t * t + t * t * t / 7129
            ElseIf y < 1800 Then
                t = y - 1700
                Return 8.83 + t * (0.1603 + t * (-0.0059285 + t * (0.00013336 - t / 1174000)))
            ElseIf y < 1860 Then
                t = y - 1800
                Return 13.72 + t * (-0.332447 + t * (0.0068612 + t * (0.0041116 + t * (-0.00037436 + t * (0.0000121272 + t * (-0.0000001699 + t * 0.000000000875))))))
            ElseIf y < 1900 Then
                t = y - 1860
                Return 7.62 + t * (0.5737 + t * (-0.251754 + t * (0.01680668 + t * (-0.0004473624 + t / 233174))))
            ElseIf y < 1920 Then
                t = y - 1900
                Return -2.79 + t * (1.494119 + t * (-0.0598939 + t * (0.0061966 - t * 0.000197)))
            ElseIf y < 1941 Then
                t = y - 1920
                Return 21.2 + t * (0.84493 + t * (-0.0761 + t * 0.0020936))
            ElseIf y < 1961 Then
                t = y - 1950
                Return 29.07 + t * (0.407 + t * (-1 / 233.0 + t / 2547.0))
            ElseIf y < 1986 Then
                t = y - 1975
                Return 45.45 + t * (1.067 + t * (-1 / 260.0 - t / 718.0))
            ElseIf y < 2005 Then
                t = y - 2000
                Return 63.86 + t * (0.3345 + t * (-0.060374 + t * (0.0017275 + t * (0.000651814 + t * 0.00002373599))))
            ElseIf y < 2050 Then
                t = y - 2000
                Return 62.92 + t * (0.32217 + t * 0.005589)
            Else
                u = (y - 1820) / 100
                Return -20 + 32 * u * u - 0.5628 * (2150 - y)
            End If
        End Function

        ''' <summary>ΔT in days at instant t (days from J2000).</summary>
        Friend Function ΔT(t As Double) As Double
            Return ΔT秒(2000.0 + t / 365.2425) / 86400.0
        End Function

        ''' <summary>TT instant (days from J2000) at which the sun's apparent longitude equals 角度 (degrees),
        ''' the solution nearest to the guess.</summary>
        Friend Function 节气时刻(角度 As Double, 估计 As Double) As Double
            Dim t As Double = 估计
            For i As Integer = 1 To 20
                Dim d As Double = 归半(角度 * 度 - 太阳视黄经(t))
                t += d / 二派 * 回归年
                If Math.Abs(d) < 0.0000000001 Then Exit For
            Next
            Return t
        End Function

        ''' <summary>TT instant (days from J2000) of new moon number k (k = 0 is the one of 2000-01-06),
        ''' mean phase plus periodic terms (Meeus ch. 49).</summary>
        Friend Function 朔时刻(k As Double) As Double
            Dim T As Double = k / 1236.85
            Dim T2 As Double = T * T, T3 As Double = T2 * T, T4 As Double = T3 * T
            Dim jde As Double = 5.09766 + 朔望月 * k + 0.00015437 * T2 - 0.00000015 * T3 + 0.00000000073 * T4
            Dim E As Double = 1 - 0.002516 * T - 0.0000074 * T2
            Dim M As Double = (2.5534 + 29.1053567 * k - 0.0000014 * T2 - 0.00000011 * T3) * 度
            Dim Mp As Double = (201.5643 + 385.81693528 * k + 0.0107582 * T2 + 0.00001238 * T3 - 0.000000058 * T4) * 度
            Dim F As Double = (160.7108 + 390.67050284 * k - 0.0016118 * T2 - 0.00000227 * T3 + 0.000000011 * T4) * 度
            Dim Ω As Double = (124.7746 - 1.56375588 * k + 0.0020672 * T2 + 0.00000215 * T3) * 度
            Dim s As Double = -0.4072 * Math.Sin(Mp) + 0.17241 * E * Math.Sin(M) + 0.01608 * Math.Sin(2 * Mp) +
                0.01039 * Math.Sin(2 * F) + 0.00739 * E * Math.Sin(Mp - M) - 0.00514 * E * Math.Sin(Mp + M) +
                0.00208 * E * E * Math.Sin(2 * M) - 0.00111 * Math.Sin(Mp - 2 * F) - 0.00057 * Math.Sin(Mp + 2 * F) +
                0.00056 * E * Math.Sin(2 * Mp + M) - 0.00042 * Math.Sin(3 * Mp) + 0.00042 * E * Math.Sin(M + 2 * F) +
                0.00038 * E * Math.Sin(M - 2 * F) - 0.00024 * E * Math.Sin(2 * Mp - M) - 0.00017 * Math.Sin(Ω) -
                0.00007 * Math.Sin(Mp + 2 * M) + 0.00004 * Math.Sin(2 * Mp - 2 * F) + 0.00004 * Math.Sin(3 * M) +
                0.00003 * Math.Sin(Mp + M - 2 * F) + 0.00003 * Math.Sin(2 * Mp + 2 * F) - 0.00003 * Math.Sin(Mp + M + 2 * F) +
                0.00003 * Math.Sin(Mp - M + 2 * F) - 0.00002 * Math.Sin(Mp - M - 2 * F) - 0.00002 * Math.Sin(3 * Mp + M) +
                0.00002 * Math.Sin(4 * Mp)
            Dim 附加 As Double() = {0.000325, 299.77, 0.107408, 0.000165, 251.88, 0.016321, 0.000164, 251.83, 26.651886,
                0.000126, 349.42, 36.412478, 0.00011, 84.66, 18.206239, 0.000062, 141.74, 53.303771,
                0.00006, 207.14, 2.453732, 0.000056, 154.84, 7.30686, 0.000047, 34.52, 27.261239,
                0.000042, 207.19, 0.121824, 0.00004, 291.34, 1.844379, 0.000037, 161.72, 24.198154,
                0.000035, 239.56, 25.513099, 0.000023, 331.55, 3.592518}
            For i As Integer = 0 To 附加.Length - 1 Step 3
                Dim a As Double = 附加(i + 1) + 附加(i + 2) * k
                If i = 0 Then a -= 0.009173 * T2
                s += 附加(i) * Math.Sin(a * 度)
            Next
            Return jde + s
        End Function

        ''' <summary>Moon-minus-sun apparent longitude (radians, 0 … 2π).</summary>
        Friend Function 月日距角(t As Double) As Double
            Dim λ, β, r As Double
            月亮黄道(t, λ, β, r)
            Return 归一(λ - 太阳视黄经(t))
        End Function

        ''' <summary>TT instant near the guess at which the moon-sun elongation equals 角度 (degrees).</summary>
        Friend Function 月相时刻(角度 As Double, 估计 As Double) As Double
            Dim t As Double = 估计
            For i As Integer = 1 To 20
                Dim d As Double = 归半(角度 * 度 - 月日距角(t))
                t += d / 二派 * 朔望月
                If Math.Abs(d) < 0.0000001 Then Exit For
            Next
            Return t
        End Function

        ''' <summary>Illuminated fraction of the moon's disk (0 … 1) at TT instant t.</summary>
        Friend Function 月亮照亮(t As Double) As Double
            Dim λ, β, Δ As Double
            月亮黄道(t, λ, β, Δ)
            Dim λ0 As Double = 太阳视黄经(t)
            Dim R As Double = 日地距(t) * 149597870.7
            Dim ψ As Double = Math.Acos(Math.Cos(β) * Math.Cos(λ - λ0))
            Dim i As Double = Math.Atan2(R * Math.Sin(ψ), Δ - R * Math.Cos(ψ))
            Return (1 + Math.Cos(i)) / 2
        End Function

    End Module

End Namespace
