Imports System.Drawing.Drawing2D

Namespace Clock
    ''' <summary>
    ''' 软件设置窗口里的指针时钟预览：每秒重画，刻度用 表刻度色，三根针各用自己的颜色。
    ''' 双击引发 MyDoubleClick（调用者看 单击是否有效 决定是否响应）；鼠标事件照常引发，窗体借此拖动自己。
    ''' </summary>
    Public Class 圆形时钟
        Inherits UserControl

        ''' <summary>
        ''' A WinForms timer ticks on the UI thread, and its tick only asks for a repaint. The time
        ''' comes from Now during painting, so any repaint shows the current time.
        ''' </summary>
        Private ReadOnly 计时器 As New Timer With {.Interval = 1000}
        Private m时针色 As Color = Color.Black
        Private m分针色 As Color = Color.Black
        Private m秒针色 As Color = Color.Red
        Private m表刻度色 As Color = Color.Black

        ''' <summary>
        ''' Not read by this control; the MyDoubleClick handler is expected to check it.
        ''' </summary>
        Public Property 单击是否有效 As Boolean = True

        Public Event MyDoubleClick(sender As Object, e As EventArgs)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            ' The handler only invalidates; all drawing happens in OnPaint.
            AddHandler 计时器.Tick, Sub() Invalidate()
        End Sub

        Public Property 时针色 As Color
            Get
                Return m时针色
            End Get
            Set(value As Color)
                m时针色 = value
                Invalidate()
            End Set
        End Property

        Public Property 分针色 As Color
            Get
                Return m分针色
            End Get
            Set(value As Color)
                m分针色 = value
                Invalidate()
            End Set
        End Property

        Public Property 秒针色 As Color
            Get
                Return m秒针色
            End Get
            Set(value As Color)
                m秒针色 = value
                Invalidate()
            End Set
        End Property

        Public Property 表刻度色 As Color
            Get
                Return m表刻度色
            End Get
            Set(value As Color)
                m表刻度色 = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The timer starts once a window handle exists and keeps running until Dispose. Calling
        ''' Start again when the handle is recreated does nothing extra.
        ''' </summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            计时器.Start()
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            ' Raised after the base DoubleClick handlers have run.
            RaiseEvent MyDoubleClick(Me, e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim 中心 As New PointF(Width / 2.0F, Height / 2.0F)
            ' Same geometry as 可调时钟: a centred circle inset by 2 px.
            Dim 半径 As Single = Math.Min(Width, Height) / 2.0F - 2
            ' Now is read once, so all three hands show the same instant.
            Dim t As Date = Now
            表盘绘制.画刻度(g, 中心, 半径, m表刻度色)
            表盘绘制.画指针(g, 中心, 半径, 表盘绘制.时针角度(t), 表盘绘制.时针长, m时针色, 3)
            表盘绘制.画指针(g, 中心, 半径, 表盘绘制.分针角度(t), 表盘绘制.分针长, m分针色, 2)
            表盘绘制.画指针(g, 中心, 半径, 表盘绘制.秒针角度(t), 表盘绘制.秒针长, m秒针色, 1)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' Disposing the timer stops its ticks, so no repaint is requested for a disposed
            ' control.
            If disposing Then 计时器.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
