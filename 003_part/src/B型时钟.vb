Namespace 动画时钟
    ''' <summary>
    ''' The preview clock of 软件设置窗口: a big dial with hour and minute hands and the twelve
    ''' numbers, and a little seconds dial inside it, redrawn every second in its eight colours.
    ''' </summary>
    Public Class B型时钟
        Inherits UserControl

        ''' <summary>
        ''' The timer only invalidates, once a second on the UI thread; OnPaint reads Now itself, so
        ''' a late tick delays the redraw but never puts the hands wrong.
        ''' </summary>
        Private WithEvents 走时 As New System.Windows.Forms.Timer With {.Interval = 1000, .Enabled = True}
        ''' <summary>
        ''' Each colour stays Color.Empty until its property is set; every setter below stores the
        ''' colour and calls Invalidate, so the preview repaints as soon as a colour changes.
        ''' </summary>
        Private 大表盘色, 大刻度色, 时针色, 分针色, 秒针色, 小表盘色, 小刻度色, 文字色 As Color

        Public Sub New()
            ' AllPaintingInWmPaint, OptimizedDoubleBuffer and UserPaint keep the once-a-second
            ' repaint from flickering; ResizeRedraw repaints the whole dial on resize, because
            ' every size in OnPaint comes from ClientSize.
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Property bigBackcolor As Color
            Get
                Return 大表盘色
            End Get
            Set(ByVal value As Color)
                大表盘色 = value : Invalidate()
            End Set
        End Property

        Public Property bigScalecolor As Color
            Get
                Return 大刻度色
            End Get
            Set(ByVal value As Color)
                大刻度色 = value : Invalidate()
            End Set
        End Property

        Public Property Hourcolor As Color
            Get
                Return 时针色
            End Get
            Set(ByVal value As Color)
                时针色 = value : Invalidate()
            End Set
        End Property

        Public Property Minutecolor As Color
            Get
                Return 分针色
            End Get
            Set(ByVal value As Color)
                分针色 = value : Invalidate()
            End Set
        End Property

        Public Property Secondcolor As Color
            Get
                Return 秒针色
            End Get
            Set(ByVal value As Color)
                秒针色 = value : Invalidate()
            End Set
        End Property

        Public Property litterBackcolor As Color
            Get
                Return 小表盘色
            End Get
            Set(ByVal value As Color)
                小表盘色 = value : Invalidate()
            End Set
        End Property

        Public Property litterScalecolor As Color
            Get
                Return 小刻度色
            End Get
            Set(ByVal value As Color)
                小刻度色 = value : Invalidate()
            End Set
        End Property

        Public Property Textcolor As Color
            Get
                Return 文字色
            End Get
            Set(ByVal value As Color)
                文字色 = value : Invalidate()
            End Set
        End Property

        Private Sub 走时_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles 走时.Tick
            Invalidate()
        End Sub

        ''' <summary>The point at 角度 degrees clockwise from twelve, 半径 from 中心.</summary>
        Private Shared Function 表上点(ByVal 中心 As PointF, ByVal 半径 As Single, ByVal 角度 As Double) As PointF
            ' Degrees run clockwise from twelve and screen Y grows downward, so the cosine term is
            ' subtracted: 90° at radius 10 from (50, 50) gives (60, 50), three o'clock.
            Dim 弧度 As Double = 角度 * Math.PI / 180
            Return New PointF(中心.X + 半径 * Math.Sin(弧度), 中心.Y - 半径 * Math.Cos(弧度))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' The radius is half the shorter side less a 4-px margin; a 200 by 150 control gives
            ' 150 / 2 − 4 = 71.
            Dim 大半径 As Single = Math.Min(ClientSize.Width, ClientSize.Height) / 2.0F - 4
            Dim 中心 As New PointF(ClientSize.Width / 2.0F, ClientSize.Height / 2.0F)
            Dim 现在 As Date = Now

            Using 刷 As New SolidBrush(大表盘色)
                g.FillEllipse(刷, 中心.X - 大半径, 中心.Y - 大半径, 大半径 * 2, 大半径 * 2)
            End Using
            ' Sixty ticks 6° apart; every fifth one marks an hour, 3 px wide from 0.86 to 0.97 of
            ' the radius, and the rest are 1 px wide from 0.92.
            For i As Integer = 0 To 59
                Using 笔 As New Pen(大刻度色, If(i Mod 5 = 0, 3, 1))
                    g.DrawLine(笔, 表上点(中心, 大半径 * If(i Mod 5 = 0, 0.86F, 0.92F), i * 6), 表上点(中心, 大半径 * 0.97F, i * 6))
                End Using
            Next
            ' The font size follows the radius, so the numbers scale with the control: radius 71
            ' gives about 7.9 points.
            Using 字体 As New Font(Font.FontFamily, 大半径 / 9, FontStyle.Bold), 刷 As New SolidBrush(文字色)
                ' Centring on both axes puts the middle of each number on its point, 0.72 of the
                ' radius out at i × 30°.
                Dim 格式 As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                For i As Integer = 1 To 12
                    Dim 位置 As PointF = 表上点(中心, 大半径 * 0.72F, i * 30)
                    g.DrawString(CStr(i), 字体, 刷, 位置.X, 位置.Y, 格式)
                Next
            End Using

            ' The little seconds dial sits below the centre.
            Dim 小半径 As Single = 大半径 * 0.24F
            ' With radius 0.24 and its centre 0.4 below, the little dial reaches 0.64 of the big
            ' radius, inside the ticks that start at 0.86.
            Dim 小中心 As New PointF(中心.X, 中心.Y + 大半径 * 0.4F)
            Using 刷 As New SolidBrush(小表盘色)
                g.FillEllipse(刷, 小中心.X - 小半径, 小中心.Y - 小半径, 小半径 * 2, 小半径 * 2)
            End Using
            Using 笔 As New Pen(小刻度色, 1)
                For i As Integer = 0 To 11
                    g.DrawLine(笔, 表上点(小中心, 小半径 * 0.75F, i * 30), 表上点(小中心, 小半径, i * 30))
                Next
            End Using
            Using 笔 As New Pen(秒针色, 1.5F)
                ' The seconds hand turns 6° a second and jumps once a tick; at 15 s it points at
                ' 90°, to the right.
                g.DrawLine(笔, 小中心, 表上点(小中心, 小半径 * 0.9F, 现在.Second * 6))
            End Using

            Using 笔 As New Pen(时针色, 5) With {.StartCap = Drawing2D.LineCap.Round, .EndCap = Drawing2D.LineCap.Round}
                ' Mod 12 folds the 24-hour clock, and each minute adds 0.5°; at 14:30 the hand is
                ' at 2 × 30 + 15 = 75°, halfway between 2 and 3.
                g.DrawLine(笔, 中心, 表上点(中心, 大半径 * 0.45F, (现在.Hour Mod 12) * 30 + 现在.Minute * 0.5))
            End Using
            Using 笔 As New Pen(分针色, 3) With {.StartCap = Drawing2D.LineCap.Round, .EndCap = Drawing2D.LineCap.Round}
                ' 6° a minute plus 0.1° a second; at 10 min 30 s the hand is at 63°.
                g.DrawLine(笔, 中心, 表上点(中心, 大半径 * 0.65F, 现在.Minute * 6 + 现在.Second * 0.1))
            End Using
            ' The 8-px cap is drawn last, so it covers where the two hands meet.
            Using 刷 As New SolidBrush(时针色)
                g.FillEllipse(刷, 中心.X - 4, 中心.Y - 4, 8, 8)
            End Using
        End Sub
    End Class
End Namespace
