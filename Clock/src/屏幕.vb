Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Clock
    ''' <summary>锁屏、截图、保存图片与在屏幕上拖出一个矩形。</summary>
    Public Module 屏幕
        ''' <summary>
        ''' Holds the lock form while it is open; the FormClosed handler added in 锁屏 sets it back to
        ''' Nothing.
        ''' </summary>
        Private 当前锁屏 As Form

        ''' <summary>本程序的锁屏窗口正显示时为 True。</summary>
        Public Function 屏幕是否已锁() As Boolean
            Return 当前锁屏 IsNot Nothing
        End Function

        ''' <summary>
        ''' 显示全屏置顶的锁屏窗口（标题 ZalreViaScreenLock）：提示语、图片、密码框，输对密码才关闭。
        ''' 显示泡泡 时飘动 泡泡数 个半径不超过 泡泡最大半径 的肥皂泡。参数4 调用方总传 0，未用。
        ''' </summary>
        Public Sub 锁屏(ByVal 提示 As String, ByVal 密码 As String, ByVal 背景图片 As String, ByVal 参数4 As Integer, ByVal 显示泡泡 As Boolean, ByVal 泡泡最大半径 As Integer, ByVal 泡泡数 As Integer)
            当前锁屏 = New 锁屏窗口(提示, 密码, 背景图片, If(显示泡泡, 泡泡数, 0), 泡泡最大半径)
            ' Clearing the field on close is what makes 屏幕是否已锁 return False again.
            AddHandler 当前锁屏.FormClosed, Sub() 当前锁屏 = Nothing
            当前锁屏.Show()
            当前锁屏.Activate()
        End Sub

        ''' <summary>截取屏幕上左上角为 (左, 上)、大小为 宽×高 的区域。</summary>
        Public Function 截图(ByVal 宽 As Integer, ByVal 高 As Integer, ByVal 左 As Integer, ByVal 上 As Integer) As Image
            Dim 图 As New Bitmap(宽, 高)
            Using g As Graphics = Graphics.FromImage(图)
                ' Copies from screen point (左, 上) to the bitmap's origin; the caller owns the
                ' returned bitmap.
                g.CopyFromScreen(左, 上, 0, 0, New Size(宽, 高))
            End Using
            Return 图
        End Function

        ''' <summary>把图按 宽×高 存为 JPEG（质量 0-100）：目录\文件名扩展名，目录不存在时新建。</summary>
        Public Sub 保存图片(ByVal 图 As Image, ByVal 宽 As Integer, ByVal 高 As Integer, ByVal 质量 As Integer, ByVal 目录 As String, ByVal 文件名 As String, ByVal 扩展名 As String)
            Directory.CreateDirectory(目录)
            ' The JPEG encoder is used whatever 扩展名 says.
            Dim 编码器 As ImageCodecInfo = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
            ' New Bitmap(图, 宽, 高) scales the image to the target size before encoding.
            Using 输出 As New Bitmap(图, 宽, 高), 参数 As New EncoderParameters(1), 文件 As New FileStream(Path.Combine(目录, 文件名 & 扩展名), FileMode.Create)
                参数.Param(0) = New EncoderParameter(Encoder.Quality, CLng(质量))
                输出.Save(文件, 编码器, 参数)
            End Using
        End Sub

        ''' <summary>
        ''' 在冻结的屏幕画面上让用户用鼠标拖出一个矩形（以 颜色 画框，Esc 放弃），松开后把位置和大小填进四个数字框。
        ''' </summary>
        Public Sub 画矩形(ByVal 颜色 As Color, ByVal X As NumericUpDown, ByVal Y As NumericUpDown, ByVal W As NumericUpDown, ByVal H As NumericUpDown)
            ' Only the primary screen is covered. Mouse positions are relative to the form, which
            ' sits at 范围's corner.
            Dim 范围 As Rectangle = Screen.PrimaryScreen.Bounds
            Dim 起点 As Point
            Dim 矩形 As Rectangle
            Dim 拖动中 As Boolean
            ' The screenshot is taken before the form appears, so the user drags over a still
            ' picture. The image, pen and form are disposed once ShowDialog returns.
            Using 画面 As Image = 截图(范围.Width, 范围.Height, 范围.X, 范围.Y),
                  画笔 As New Pen(颜色, 2),
                  窗口 As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = 范围,
                                         .TopMost = True, .ShowInTaskbar = False, .KeyPreview = True, .Cursor = Cursors.Cross}
                窗口.BackgroundImage = 画面
                AddHandler 窗口.MouseDown, Sub(s, e)
                                               起点 = e.Location
                                               拖动中 = True
                                           End Sub
                ' Min and Max put the corners in order, so a drag in any direction works: from
                ' (100, 80) to (40, 120) gives X 40, Y 80, width 60 and height 40.
                AddHandler 窗口.MouseMove, Sub(s, e)
                                               If Not 拖动中 Then Exit Sub
                                               矩形 = Rectangle.FromLTRB(Math.Min(起点.X, e.X), Math.Min(起点.Y, e.Y), Math.Max(起点.X, e.X), Math.Max(起点.Y, e.Y))
                                               窗口.Invalidate()
                                           End Sub
                ' A release with no press on this form is ignored. A click with no movement leaves
                ' 矩形 empty, so zeros are written.
                AddHandler 窗口.MouseUp, Sub(s, e)
                                             If Not 拖动中 Then Exit Sub
                                             拖动中 = False
                                             ' Adding 范围's origin turns form coordinates back into
                                             ' screen coordinates.
                                             X.Value = 矩形.X + 范围.X
                                             Y.Value = 矩形.Y + 范围.Y
                                             W.Value = 矩形.Width
                                             H.Value = 矩形.Height
                                             窗口.Close()
                                         End Sub
                AddHandler 窗口.Paint, Sub(s, e)
                                           ' Nothing is drawn until the drag has both width and
                                           ' height.
                                           If 矩形.Width > 0 AndAlso 矩形.Height > 0 Then e.Graphics.DrawRectangle(画笔, 矩形)
                                       End Sub
                AddHandler 窗口.KeyDown, Sub(s, e)
                                             ' KeyPreview lets the form see Escape first; closing
                                             ' here leaves the four boxes unchanged.
                                             If e.KeyCode = Keys.Escape Then 窗口.Close()
                                         End Sub
                窗口.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' A full-screen, top-most form that stays open until the right password is entered; any
        ''' bubbles move on a timer.
        ''' </summary>
        Private Class 锁屏窗口
            Inherits Form

            Private ReadOnly 提示 As String
            Private ReadOnly 密码 As String
            Private ReadOnly 图片 As Image
            Private ReadOnly 密码框 As New TextBox With {.PasswordChar = "*"c, .Width = 200}
            Private ReadOnly 说明 As New Label With {.AutoSize = True, .ForeColor = Color.White, .BackColor = Color.Transparent, .Text = "请输入密码，按回车解锁"}
            Private ReadOnly 动画 As New Timer With {.Interval = 30}
            Private ReadOnly 随机 As New Random()
            ''' <summary>
            ''' These are parallel arrays: bubble i has bounds 泡泡(i) and moves by 速度(i) each tick.
            ''' </summary>
            Private 泡泡() As RectangleF
            Private 速度() As PointF
            ''' <summary>
            ''' Only a correct password sets this; OnFormClosing reads it.
            ''' </summary>
            Private 已解锁 As Boolean

            Public Sub New(ByVal 提示 As String, ByVal 密码 As String, ByVal 图片路径 As String, ByVal 泡泡数 As Integer, ByVal 泡泡最大半径 As Integer)
                Me.提示 = 提示
                Me.密码 = 密码
                ' The image is loaded from a memory copy, so the file is not locked. Without a
                ' valid image the background stays black.
                If 文件是否为图片(图片路径) Then 图片 = Image.FromStream(New MemoryStream(File.ReadAllBytes(图片路径)))
                Text = "ZalreViaScreenLock"
                FormBorderStyle = FormBorderStyle.None
                StartPosition = FormStartPosition.Manual
                Bounds = Screen.PrimaryScreen.Bounds
                TopMost = True
                ShowInTaskbar = False
                BackColor = Color.Black
                DoubleBuffered = True
                密码框.Location = New Point((Width - 密码框.Width) \ 2, Height * 3 \ 4)
                说明.Location = New Point(密码框.Left, 密码框.Bottom + 8)
                Controls.Add(密码框)
                Controls.Add(说明)
                AddHandler 密码框.KeyDown, AddressOf 密码框_KeyDown

                ' With 泡泡数 0 both arrays are empty, the loops do nothing and the timer never
                ' starts.
                ReDim 泡泡(泡泡数 - 1), 速度(泡泡数 - 1)
                For i As Integer = 0 To 泡泡数 - 1
                    ' The radius lies from Min(10, max) to max, inclusive: a max of 40 gives 10 to
                    ' 40, and a max of 6 always gives 6. Math.Max(1, …) below keeps the position
                    ' range valid when a bubble is wider than the screen. Each speed component
                    ' lies in [-2, 2) pixels per tick.
                    Dim r As Integer = 随机.Next(Math.Min(10, 泡泡最大半径), 泡泡最大半径 + 1)
                    泡泡(i) = New RectangleF(随机.Next(0, Math.Max(1, Width - 2 * r)), 随机.Next(0, Math.Max(1, Height - 2 * r)), 2 * r, 2 * r)
                    速度(i) = New PointF(CSng(随机.NextDouble() * 4 - 2), CSng(随机.NextDouble() * 4 - 2))
                Next
                AddHandler 动画.Tick, AddressOf 动画_Tick
                If 泡泡数 > 0 Then 动画.Start()
            End Sub

            ''' <summary>
            ''' Focus is set once the form is shown, so typing goes straight to the password box.
            ''' </summary>
            Protected Overrides Sub OnShown(ByVal e As EventArgs)
                MyBase.OnShown(e)
                密码框.Focus()
            End Sub

            Private Sub 密码框_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
                If e.KeyCode <> Keys.Enter Then Exit Sub
                ' Keeps the Enter key from going on to the text box.
                e.SuppressKeyPress = True
                ' The comparison is exact and case-sensitive. A wrong entry clears the box and
                ' changes the hint.
                If 密码框.Text = 密码 Then
                    已解锁 = True
                    Close()
                Else
                    密码框.Clear()
                    说明.Text = "密码错误，请重新输入"
                End If
            End Sub

            Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
                ' Before unlocking, only user closes such as Alt+F4 are cancelled; closes for
                ' other reasons, such as Windows shutting down, go through.
                If Not 已解锁 AndAlso e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
                MyBase.OnFormClosing(e)
            End Sub

            ''' <summary>
            ''' Frees the timer, which also stops it, and frees the background image.
            ''' </summary>
            Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
                动画.Dispose()
                If 图片 IsNot Nothing Then 图片.Dispose()
                MyBase.OnFormClosed(e)
            End Sub

            Private Sub 动画_Tick(ByVal sender As Object, ByVal e As EventArgs)
                For i As Integer = 0 To 泡泡.Length - 1
                    泡泡(i).Offset(速度(i))
                    ' When a bubble crosses an edge, its speed on that axis is reversed, and the
                    ' next ticks carry it back inside.
                    If 泡泡(i).Left < 0 OrElse 泡泡(i).Right > Width Then 速度(i).X = -速度(i).X
                    If 泡泡(i).Top < 0 OrElse 泡泡(i).Bottom > Height Then 速度(i).Y = -速度(i).Y
                Next
                ' The whole form is repainted each tick; DoubleBuffered keeps this from
                ' flickering.
                Invalidate()
            End Sub

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                Dim g As Graphics = e.Graphics
                g.SmoothingMode = SmoothingMode.AntiAlias
                ' Scales the image to fit and centres it: an 800×600 image on a 1920×1080 screen
                ' uses Min(2.4, 1.8) = 1.8, giving 1440×1080 at left 240.
                If 图片 IsNot Nothing Then
                    ' 按比例缩放后居中
                    Dim 比例 As Single = Math.Min(Width / 图片.Width, Height / 图片.Height)
                    Dim 宽 As Single = 图片.Width * 比例, 高 As Single = 图片.Height * 比例
                    g.DrawImage(图片, (Width - 宽) / 2, (Height - 高) / 2, 宽, 高)
                End If
                Using 字体 As New Font("Microsoft YaHei", 28, FontStyle.Bold),
                      格式 As New StringFormat With {.Alignment = StringAlignment.Center}
                    ' A black copy 2 pixels down and to the right is drawn first, as a shadow
                    ' under the white text.
                    g.DrawString(提示, 字体, Brushes.Black, New RectangleF(2, Height \ 5 + 2, Width, Height \ 2), 格式)
                    g.DrawString(提示, 字体, Brushes.White, New RectangleF(0, Height \ 5, Width, Height \ 2), 格式)
                End Using
                ' Bubbles are drawn last, over the image and the text.
                For i As Integer = 0 To 泡泡.Length - 1
                    画泡泡(g, 泡泡(i), i)
                Next
                MyBase.OnPaint(e)
            End Sub

            ' 肥皂泡：中心透明、边缘带彩色的薄膜，左上角一点高光
            Private Sub 画泡泡(ByVal g As Graphics, ByVal 框 As RectangleF, ByVal 序号 As Integer)
                ' The hue advances 0.9 radian per bubble. The three cosines are 2.094 radians
                ' apart, about a third of a turn, so R, G and B peak at different hues: bubble 0
                ' has red 255, with green and blue near 64.
                Dim 色相 As Double = 序号 * 0.9
                Dim 色 As Color = Color.FromArgb(150, CInt(128 + 127 * Math.Cos(色相)), CInt(128 + 127 * Math.Cos(色相 - 2.094)), CInt(128 + 127 * Math.Cos(色相 + 2.094)))
                Using 路径 As New GraphicsPath()
                    路径.AddEllipse(框)
                    ' The fill runs from nearly clear white at the centre (alpha 10) to the colour
                    ' at alpha 150 on the edge, which gives the thin-film look.
                    Using 刷 As New PathGradientBrush(路径) With {.CenterColor = Color.FromArgb(10, Color.White), .SurroundColors = {色}},
                          边 As New Pen(Color.FromArgb(120, Color.White), 1.5F),
                          光 As New SolidBrush(Color.FromArgb(170, Color.White))
                        g.FillPath(刷, 路径)
                        g.DrawEllipse(边, 框)
                        ' The highlight is offset 20% and 18% into the bubble and is 18% by 12% of
                        ' its size: a 40-pixel bubble gets a 7.2×4.8 spot at (8, 7.2) from its
                        ' corner.
                        g.FillEllipse(光, 框.X + 框.Width * 0.2F, 框.Y + 框.Height * 0.18F, 框.Width * 0.18F, 框.Height * 0.12F)
                    End Using
                End Using
            End Sub
        End Class
    End Module
End Namespace
