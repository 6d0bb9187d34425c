Imports System.Drawing.Drawing2D

Namespace Clock
    ''' <summary>放大镜的设置：放大倍数与镜片（窗口）大小。</summary>
    Public Class 放大镜
        ''' <summary>
        ''' The window changes this field on each wheel step, so the new factor carries over to the
        ''' next window built from the same object.
        ''' </summary>
        Public 放大倍数 As Integer = 2
        ''' <summary>
        ''' Read into the window's ClientSize only in its constructor; changing it later does not
        ''' resize an open window.
        ''' </summary>
        Public 镜片大小 As New Size(240, 160)
    End Class

    ''' <summary>
    ''' 跟着鼠标走的放大镜窗口：显示指针周围的屏幕放大后的样子，滚轮改放大倍数，单击或按 Esc 关闭。
    ''' counForm 为当前打开的放大镜窗口个数。
    ''' </summary>
    Public Class 放大镜窗口
        Inherits Form
        Implements IMessageFilter

        ''' <summary>
        ''' Raised in OnLoad and lowered in OnFormClosed, so it counts windows that have loaded and
        ''' not yet closed.
        ''' </summary>
        Public Shared counForm As Integer
        Private ReadOnly 配置 As 放大镜
        Private ReadOnly 刷新 As New Timer With {.Interval = 40}
        Private 画面 As Image

        Public Sub New(ByVal 配置 As 放大镜, ByVal 起点 As Point)
            Me.配置 = 配置
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            TopMost = True
            ShowInTaskbar = False
            KeyPreview = True
            DoubleBuffered = True
            ClientSize = 配置.镜片大小
            跟随(起点)
            AddHandler 刷新.Tick, AddressOf 刷新_Tick
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            counForm += 1
            Application.AddMessageFilter(Me)
            MyBase.OnLoad(e)
            刷新_Tick(Nothing, EventArgs.Empty)
            刷新.Start()
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            ' Capturing the mouse sends clicks made anywhere to this window, even though it sits
            ' beside the pointer, so any click closes it through OnMouseDown.
            Capture = True
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            counForm -= 1
            Application.RemoveMessageFilter(Me)
            刷新.Dispose()
            If 画面 IsNot Nothing Then 画面.Dispose()
            MyBase.OnFormClosed(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Close()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape Then Close()
        End Sub

        ' 滚轮向上放大、向下缩小；取样区域至少要一个像素，所以倍数在 1 和镜片短边的像素数之间
        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            配置.放大倍数 = Math.Max(1, Math.Min(配置.放大倍数 + Math.Sign(e.Delta), Math.Min(ClientSize.Width, ClientSize.Height)))
            刷新_Tick(Nothing, EventArgs.Empty)
        End Sub

        ' 放大镜不在指针下面，滚轮消息（WM_MOUSEWHEEL）可能落到别的窗口（Mono 发给指针下的窗口）：一律归放大镜
        Private Function 截取滚轮(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> &H20A Then Return False
            ' Delta is the signed high word of the low 32 bits of WParam: shifting left 32 then
            ' right 48 keeps those 16 bits with their sign, so &H00780000 gives 120 and &HFF880000
            ' gives -120. Returning True keeps the message from any other window.
            OnMouseWheel(New MouseEventArgs(MouseButtons.None, 0, 0, 0, CInt(m.WParam.ToInt64() << 32 >> 48)))
            Return True
        End Function

        ' 取指针周围（窗口大小 / 放大倍数）的屏幕区域，不越出屏幕
        Private Sub 刷新_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Dim 指针 As Point = Cursor.Position
            跟随(指针)
            Dim 范围 As Rectangle = Screen.FromPoint(指针).Bounds
            ' Example: a 240×160 lens at factor 2 samples 120×80 pixels; with the pointer at X=10
            ' on a screen from 0 to 1920, 左 = Max(0, Min(-50, 1800)) = 0, so the area is pushed
            ' back inside the screen rather than cut off.
            Dim 宽 As Integer = Math.Min(ClientSize.Width \ 配置.放大倍数, 范围.Width)
            Dim 高 As Integer = Math.Min(ClientSize.Height \ 配置.放大倍数, 范围.Height)
            Dim 左 As Integer = Math.Max(范围.Left, Math.Min(指针.X - 宽 \ 2, 范围.Right - 宽))
            Dim 上 As Integer = Math.Max(范围.Top, Math.Min(指针.Y - 高 \ 2, 范围.Bottom - 高))
            If 画面 IsNot Nothing Then 画面.Dispose()
            画面 = 屏幕.截图(宽, 高, 左, 上)
            Invalidate()
        End Sub

        ' 窗口放在指针右下方、避开被放大的区域；靠近屏幕右边或下边时放到另一侧
        Private Sub 跟随(ByVal 指针 As Point)
            Dim 范围 As Rectangle = Screen.FromPoint(指针).Bounds
            ' Half the sampled area plus a 16-pixel gap: 240 \ 2 \ 2 + 16 = 76, so the window's
            ' corner clears the region being magnified.
            Dim 偏移X As Integer = ClientSize.Width \ 配置.放大倍数 \ 2 + 16
            Dim 偏移Y As Integer = ClientSize.Height \ 配置.放大倍数 \ 2 + 16
            Dim x As Integer = 指针.X + 偏移X
            Dim y As Integer = 指针.Y + 偏移Y
            If x + Width > 范围.Right Then x = 指针.X - 偏移X - Width
            If y + Height > 范围.Bottom Then y = 指针.Y - 偏移Y - Height
            Location = New Point(x, y)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If 画面 Is Nothing Then Exit Sub
            ' Nearest-neighbour keeps each screen pixel a sharp block, and the half-pixel offset
            ' stops those blocks shifting by half a block.
            e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor
            e.Graphics.PixelOffsetMode = PixelOffsetMode.Half
            e.Graphics.DrawImage(画面, ClientRectangle)
            ' Width and height less one keep the border's right and bottom edges inside the client
            ' area.
            e.Graphics.DrawRectangle(Pens.DimGray, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        End Sub
    End Class
End Namespace
