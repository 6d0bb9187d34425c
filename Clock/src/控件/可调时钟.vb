Imports System.Drawing.Drawing2D

Namespace Clock
    ''' <summary>
    ''' 可用鼠标拨动的指针时钟（任务项目设置窗口）。表盘图是 BackgroundImage，刻度、指针和上午/下午小按钮由本控件画。
    ''' 允许用户调整 为真时：按住某根针拖动即改时、分或秒；单击小按钮在上午和下午间切换。
    ''' 每次改动都以新时间引发 时间调整。时钟不走，显示的是 设置时间 或拨好的时间。
    ''' </summary>
    Public Class 可调时钟
        Inherits UserControl

        Private Enum 指针
            无
            时
            分
            秒
        End Enum

        ''' <summary>
        ''' This is the shown time. It starts at the construction moment and changes only through
        ''' 设置时间 or user input; nothing makes it advance on its own.
        ''' </summary>
        Private 时间 As Date = Now
        ''' <summary>
        ''' Set on a left press and cleared on mouse up. Moves keep adjusting the grabbed hand even
        ''' after the pointer leaves it.
        ''' </summary>
        Private 拖动 As 指针 = 指针.无

        Public Property 允许用户调整 As Boolean

        Public Event 时间调整(接收 As Date)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        ''' <summary>
        ''' No 时间调整 is raised here; only changes made by the user raise it.
        ''' </summary>
        Public Sub 设置时间(t As Date)
            时间 = t
            Invalidate()
        End Sub

        Private ReadOnly Property 中心 As PointF
            Get
                Return New PointF(Width / 2.0F, Height / 2.0F)
            End Get
        End Property

        Private ReadOnly Property 半径 As Single
            Get
                ' The 2 px inset keeps the outer ends of the ticks inside the control. For
                ' example, a 100×80 control gives a radius of 38.
                Return Math.Min(Width, Height) / 2.0F - 2
            End Get
        End Property

        ''' <summary>上午/下午小按钮：在中心下方、时针够不到的地方。</summary>
        Private ReadOnly Property 按钮区域 As RectangleF
            Get
                ' With a radius of 38, the box is 19×8.36 and its top is 18.24 px below the
                ' centre, just past the hour hand's 0.45×38 = 17.1 px.
                Dim 宽 As Single = 半径 * 0.5F, 高 As Single = 半径 * 0.22F
                Return New RectangleF(中心.X - 宽 / 2, 中心.Y + 半径 * 0.48F, 宽, 高)
            End Get
        End Property

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            ' Presses are ignored when adjustment is off or the button is not the left one.
            If Not 允许用户调整 OrElse e.Button <> MouseButtons.Left Then Return
            If 按钮区域.Contains(e.Location) Then
                改时间(时间.AddHours(If(时间.Hour < 12, 12, -12)))
                Return
            End If
            拖动 = 选中指针(e.Location)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ' Moves only matter during a drag that OnMouseDown started.
            If 拖动 = 指针.无 Then Return
            Dim 角 As Double = 表盘绘制.角度(中心, e.Location)
            Dim h As Integer = 时间.Hour, m As Integer = 时间.Minute, s As Integer = 时间.Second
            Select Case 拖动
                Case 指针.时
                    ' Floor, not round, picks the hour sector the pointer is in, and the AM/PM
                    ' half is kept. For example, 95° gives 3, which becomes 15 if the time is
                    ' currently PM.
                    h = CInt(Math.Floor(角 / 30)) Mod 12 + If(时间.Hour >= 12, 12, 0)
                Case 指针.分
                    ' Rounds to the nearest 6° step. For example, 357° rounds to 60, and Mod 60
                    ' wraps it to 0.
                    m = CInt(Math.Round(角 / 6)) Mod 60
                Case 指针.秒
                    s = CInt(Math.Round(角 / 6)) Mod 60
            End Select
            改时间(New Date(时间.Year, 时间.Month, 时间.Day, h, m, s))
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            拖动 = 指针.无
        End Sub

        ''' <summary>
        ''' 按下点与哪根针的方向相差不到 15 度、且不超出针尖太多，就拨哪根；几根都合适时取方向最近的，
        ''' 差不多近时取短的（针叠在一起时，靠里拨时针，靠外拨秒针）。
        ''' </summary>
        Private Function 选中指针(p As Point) As 指针
            Dim 角 As Double = 表盘绘制.角度(中心, p)
            ' The distance from the centre is compared with each hand's length, so presses well
            ' beyond a tip pick nothing.
            Dim 距离 As Double = Math.Sqrt((p.X - 中心.X) ^ 2 + (p.Y - 中心.Y) ^ 2)
            ' 最近 starts at the 15° limit and then holds the smallest difference accepted so far.
            Dim 结果 As 指针 = 指针.无, 最近 As Double = 15
            For Each 针 As 指针 In New 指针() {指针.时, 指针.分, 指针.秒}
                Dim 针角 As Double, 长 As Double
                Select Case 针
                    Case 指针.时 : 针角 = 表盘绘制.时针角度(时间) : 长 = 表盘绘制.时针长 * 半径
                    Case 指针.分 : 针角 = 表盘绘制.分针角度(时间) : 长 = 表盘绘制.分针长 * 半径
                    Case Else : 针角 = 表盘绘制.秒针角度(时间) : 长 = 表盘绘制.秒针长 * 半径
                End Select
                ' The difference is folded into 0..180. For example, a press at 350° against a
                ' hand at 10° gives 340, which becomes 20.
                Dim 差 As Double = Math.Abs(角 - 针角) Mod 360
                If 差 > 180 Then 差 = 360 - 差
                ' Hands are tried in the order hour, minute, second. A later hand replaces the
                ' current pick only if it is more than 2° closer, so near ties keep the shorter
                ' hand. The 6 px lets a press land slightly past the tip.
                If 距离 <= 长 + 6 AndAlso 差 <= 15 AndAlso (结果 = 指针.无 OrElse 差 < 最近 - 2) Then
                    结果 = 针
                    最近 = 差
                End If
            Next
            Return 结果
        End Function

        Private Sub 改时间(t As Date)
            ' Equal times are ignored, so mouse moves that land on the same value raise no event.
            If t = 时间 Then Return
            时间 = t
            Invalidate()
            ' Raised after the field is updated, so the event and the control agree on the new
            ' value.
            RaiseEvent 时间调整(t)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            表盘绘制.画刻度(g, 中心, 半径, ForeColor)
            Dim 区域 As RectangleF = 按钮区域
            ' The label font is 55% of the box height, but never below 6 px.
            Using 框 As New Pen(ForeColor), 字 As New Font(Font.FontFamily, Math.Max(6.0F, 区域.Height * 0.55F), FontStyle.Regular, GraphicsUnit.Pixel),
                  格式 As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center},
                  刷 As New SolidBrush(ForeColor)
                g.DrawRectangle(框, 区域.X, 区域.Y, 区域.Width, 区域.Height)
                g.DrawString(If(时间.Hour < 12, "上午", "下午"), 字, 刷, 区域, 格式)
            End Using
            表盘绘制.画指针(g, 中心, 半径, 表盘绘制.时针角度(时间), 表盘绘制.时针长, ForeColor, 4)
            表盘绘制.画指针(g, 中心, 半径, 表盘绘制.分针角度(时间), 表盘绘制.分针长, ForeColor, 2.5F)
            表盘绘制.画指针(g, 中心, 半径, 表盘绘制.秒针角度(时间), 表盘绘制.秒针长, Color.Red, 1)
        End Sub
    End Class
End Namespace
