Imports System.Drawing.Drawing2D

Namespace Clock
    ''' <summary>圆形时钟和可调时钟共用的画法：角度从 12 点起顺时针，单位为度。</summary>
    Friend NotInheritable Class 表盘绘制
        Private Sub New()
        End Sub

        ''' <summary>时、分、秒针的长度（占半径的比例）。</summary>
        Friend Const 时针长 As Single = 0.45F, 分针长 As Single = 0.72F, 秒针长 As Single = 0.88F

        Friend Shared Function 时针角度(t As Date) As Single
            ' The hour hand moves 30° per hour plus 0.5° per minute, and Mod 12 folds PM onto the
            ' same dial. For example, 15:30 gives 90 + 15 = 105°.
            Return (t.Hour Mod 12) * 30.0F + t.Minute * 0.5F
        End Function

        Friend Shared Function 分针角度(t As Date) As Single
            ' The minute hand moves 6° per minute plus 0.1° per second. For example, 10:20:30
            ' gives 120 + 3 = 123°.
            Return t.Minute * 6.0F + t.Second * 0.1F
        End Function

        Friend Shared Function 秒针角度(t As Date) As Single
            ' The second hand jumps in whole seconds; milliseconds are ignored.
            Return t.Second * 6.0F
        End Function

        ''' <summary>60 个刻度，整点的刻度长而粗。</summary>
        Friend Shared Sub 画刻度(g As Graphics, 中心 As PointF, 半径 As Single, 色 As Color)
            Using 细 As New Pen(色, 1.0F), 粗 As New Pen(色, 2.0F)
                For i As Integer = 0 To 59
                    Dim 整点 As Boolean = i Mod 5 = 0
                    ' Hour ticks start at 84% of the radius and the others at 92%; every tick ends
                    ' at the full radius.
                    Dim 内 As PointF = 点(中心, 半径 * If(整点, 0.84F, 0.92F), i * 6.0F)
                    Dim 外 As PointF = 点(中心, 半径, i * 6.0F)
                    g.DrawLine(If(整点, 粗, 细), 内, 外)
                Next
            End Using
        End Sub

        Friend Shared Sub 画指针(g As Graphics, 中心 As PointF, 半径 As Single, 角度 As Single, 比例 As Single, 色 As Color, 粗细 As Single)
            Using 笔 As New Pen(色, 粗细)
                笔.StartCap = LineCap.Round
                笔.EndCap = LineCap.Round
                g.DrawLine(笔, 中心, 点(中心, 半径 * 比例, 角度))
            End Using
        End Sub

        Friend Shared Function 点(中心 As PointF, 长 As Single, 角度 As Single) As PointF
            Dim 弧度 As Double = 角度 * Math.PI / 180
            ' Sin gives x and minus cos gives y because screen y grows downward, so 0° points up
            ' and 90° points right. For example, 90° with length 10 gives (cx + 10, cy).
            Return New PointF(CSng(中心.X + 长 * Math.Sin(弧度)), CSng(中心.Y - 长 * Math.Cos(弧度)))
        End Function

        ''' <summary>点 p 相对中心的角度（0..360）。</summary>
        Friend Shared Function 角度(中心 As PointF, p As Point) As Double
            ' Atan2 is given (dx, −dy), which measures clockwise from 12 o'clock and so inverts 点.
            ' Negative results are shifted by 360; for example, a point straight left gives −90,
            ' which becomes 270.
            Dim a As Double = Math.Atan2(p.X - 中心.X, 中心.Y - p.Y) * 180 / Math.PI
            If a < 0 Then a += 360
            Return a
        End Function
    End Class
End Namespace
