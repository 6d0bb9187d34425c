Imports system.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Clock.系统
Imports VB = Microsoft.VisualBasic

Public Class 关于窗口


    Private Sub 关于窗口_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        关于窗口是否打开 = False
        主窗口.ContextMenuStrip = 主窗口.菜单
        主窗口.通知栏提示.ContextMenuStrip = 主窗口.菜单

        Dim i As Integer
        ' The diameter shrinks from Width + 50 down to 1 in steps of 2, with a 5 ms pause per
        ' step.
        For i = Me.Width + 50 To 1 Step -2
            Using GrPa As New GraphicsPath '画图形
                GrPa.AddEllipse(New RectangleF(Me.Width / 2 - i / 2, Me.Height / 2 - i / 2, i, i))
                Me.Region = New Region(GrPa) '设置窗体的可视范围
                System.Threading.Thread.Sleep(5)
            End Using
            Application.DoEvents()
        Next

        Application.EnableVisualStyles()
        GC.Collect()
        Me.Dispose()
    End Sub

    Private Sub 关于窗口_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        主窗口.ContextMenuStrip = Nothing
        主窗口.通知栏提示.ContextMenuStrip = Nothing

        Using f As New Font("宋体", 16, FontStyle.Bold)
            _bmpText = ImageFromText("京鼎石英钟 v" & Strings.Left(My.Application.Info.Version.ToString, 3), f, Color.Blue, Color.Yellow)
        End Using

        Using res As Image = My.Resources.Resource1.关于, bmp As Bitmap = New Bitmap(res)

            ' Cloned to 24bpp so each pixel is exactly 3 bytes, matching the nX * 3 indexing.
            m_bmp = bmp.Clone(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.PixelFormat.Format24bppRgb)
        End Using
        Me.BackgroundImage = m_bmp

        ' 获取颜色数据
        Dim bmpdata As BitmapData = m_bmp.LockBits(New Rectangle(0, 0, m_bmp.Width, m_bmp.Height), _
                                ImageLockMode.ReadOnly, m_bmp.PixelFormat)

        ' Sized from Stride, which includes the row padding: a 221-pixel row is 663 bytes, padded
        ' to 664.
        ReDim m_byArrClrInfo(bmpdata.Stride * bmpdata.Height - 1)
        ReDim m_byArrClrBuff(m_byArrClrInfo.Length - 1)
        ReDim m_nArrWaveCurrent(m_bmp.Width - 1, m_bmp.Height - 1)
        ReDim m_nArrWaveNext(m_bmp.Width - 1, m_bmp.Height - 1)

        m_nBmpWidth = m_bmp.Width
        m_nBmpHeight = m_bmp.Height
        m_nBmpWidthBySize = bmpdata.Stride

        Marshal.Copy(bmpdata.Scan0, m_byArrClrInfo, 0, m_byArrClrInfo.Length)

        m_bmp.UnlockBits(bmpdata)

        timerDraw.Interval = 10
        timerDraw.Enabled = True

        timerSetWave.Interval = 1000
        timerSetWave.Enabled = True

        Dim wave As Random = New Random

        For k As Integer = 0 To 4

            ' Next(max) returns 0..max-1, so drops land in 0..Width-2, with radius 5..9 and depth
            ' 32..127.
            SetWavePoint(wave.Next(m_nBmpWidth - 1), _
                         wave.Next(m_nBmpHeight - 1), _
                         wave.Next(5, 10), _
                         wave.Next(32, 128))
            Application.DoEvents()
        Next

        ' Shown here so the growing circle is visible, since Load otherwise runs before the form
        ' appears.
        Me.Show()

        Dim i As Integer
        For i = 1 To Me.Width + 50 Step 2
            Using GrPa As New GraphicsPath '画图形
                GrPa.AddEllipse(New RectangleF(Me.Width / 2 - i / 2, Me.Height / 2 - i / 2, i, i))
                Me.Region = New Region(GrPa) '设置窗体的可视范围
                System.Threading.Thread.Sleep(5)
            End Using
            Application.DoEvents()
        Next
        加载是否完成 = True
        语音朗读("欢迎使用京鼎电脑石英钟。")
        ' The last ellipse still clips the corners, so the full rectangle is restored.
        Me.Region = New Region(New Rectangle(0, 0, Me.Width, Me.Height))
        系统配置模块.关于窗口是否打开 = True
        Me.Cursor = 时钟cur

    End Sub

    Private Sub 关于窗口_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles _
        Label1.MouseDown, PictureBox1.MouseDown, Label4.MouseDown
        ' Closing is ignored until the opening animation's DoEvents loop has finished.
        If 加载是否完成 Then
            Me.Close()
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        Dim wave As Random = New Random

        SetWavePoint(e.X, e.Y, wave.Next(5, 10), wave.Next(32, 128))
    End Sub

    Private Sub 标签_Click(sender As Object, e As System.EventArgs) Handles _
        Label2.Click, Label3.Click, Label5.Click
        ' This relies on the designer TabIndex values 1, 2 and 4 of Label2, Label3 and Label5.
        ' Changing the tab order breaks the dispatch here and in the hover handlers.
        Select Case sender.tabindex
            ' The last argument, 5, is SW_SHOW.
            Case 1 : 系统配置模块.ShellExecute(Handle, "Open", "http://user.qzone.qq.com/123456789?ptlang=2052", Nothing, Nothing, 5)

            Case 2 : 系统配置模块.ShellExecute(Handle, "Open", "http://wpa.qq.com/msgrd?v=3&uin=123456789&site=qq&menu=yes", Nothing, Nothing, 5)

            Case 4 : 系统配置模块.ShellExecute(Handle, "Open", "mailto: author@mail.example", Nothing, Nothing, 5)
        End Select
    End Sub

    Private Sub 标签_MouseHover(sender As Object, e As System.EventArgs) Handles Label5.MouseHover, Label3.MouseHover, Label2.MouseHover
        Select Case sender.tabindex
            Case 1 : Label2.ForeColor = Color.Yellow
            Case 2 : Label3.ForeColor = Color.Yellow
            Case 4 : Label5.ForeColor = Color.Yellow
        End Select
    End Sub

    Private Sub 标签_MouseLeave(sender As Object, e As System.EventArgs) Handles Label5.MouseLeave, Label3.MouseLeave, Label2.MouseLeave
        Select Case sender.tabindex
            Case 1 : Label2.ForeColor = Color.Black
            Case 2 : Label3.ForeColor = Color.Black
            Case 4 : Label5.ForeColor = Color.Black
        End Select
    End Sub

    Private m_bmp As Bitmap

    ' 每个像素的值 字节数组 一个像素3个字节（RGB）
    Private m_byArrClrInfo() As Byte

    ' 缓冲值 因为不能一下子改变后台值 所以需要缓冲
    Private m_byArrClrBuff() As Byte

    ' 当前帧锥体表面的“水波深度”
    Private m_nArrWaveCurrent(,) As Integer

    ' 下一帧锥体表面的“水波深度”
    Private m_nArrWaveNext(,) As Integer

    ' 位图的宽
    Private m_nBmpWidth As Integer

    ' 位图的高
    Private m_nBmpHeight As Integer

    ' 位图的一横行的实际大小（4字节对齐）
    Private m_nBmpWidthBySize As Integer

    Private 加载是否完成 As Boolean

    Private Sub timerDraw_Tick(sender As Object, e As System.EventArgs) Handles timerDraw.Tick


        Dim nX, nY, nXOffset, nYOffset As Integer
        nX = 0 : nY = 0
        Dim clrRed As Integer
        Dim clrGreen As Integer
        Dim clrBlue As Integer
        Dim nWaveTemp As Integer
        nXOffset = 0
        nYOffset = 0

        Dim bmpdata As BitmapData = m_bmp.LockBits(New Rectangle(0, 0, m_bmp.Width, m_bmp.Height), _
                         ImageLockMode.ReadWrite, m_bmp.PixelFormat)

        ' 将前台数组的值拷到后台
        Array.Copy(m_byArrClrInfo, m_byArrClrBuff, m_byArrClrBuff.Length)

        ' 移动水面上每一点的值（上下左右四个点的和再除以2然后减去下一帧的高度就是下一帧的高度）并计算偏移量
        For nY = 1 To m_nBmpHeight - 2

            ' Wave step: half the sum of the four neighbours minus this point's value from two
            ' frames back, which is still held in the next-frame array. VB applies + before >>, so
            ' 40+0+0+0 with an old value of 10 gives 20-10 = 10. The damping below removes a floor
            ' of 1/32 per frame (320 becomes 310).
            For nX = 1 To m_nBmpWidth - 2

                ' 移动
                m_nArrWaveNext(nX, nY) = (m_nArrWaveCurrent(nX - 1, nY) + _
                                          m_nArrWaveCurrent(nX + 1, nY) + _
                                          m_nArrWaveCurrent(nX, nY - 1) + _
                                          m_nArrWaveCurrent(nX, nY + 1) >> 1) _
                                          - m_nArrWaveNext(nX, nY)

                ' 阻尼
                m_nArrWaveNext(nX, nY) -= m_nArrWaveNext(nX, nY) >> 5

                If m_nArrWaveNext(nX, nY) < -500 Then m_nArrWaveNext(nX, nY) = -500
                If m_nArrWaveNext(nX, nY) > 500 Then m_nArrWaveNext(nX, nY) = 500

                ' 计算偏移量
                nXOffset = (m_nArrWaveNext(nX + 1, nY) - m_nArrWaveNext(nX - 1, nY) >> 0) + nX
                ' The >> 0 does nothing, so the offset is the raw height difference across the
                ' point: heights 30 and 10 on either side shift the sampled pixel 20 columns.
                nYOffset = (m_nArrWaveNext(nX, nY + 1) - m_nArrWaveNext(nX, nY - 1) >> 0) + nY

                ' 如果有偏移的话 就是水面有高度差 产生折射
                If nXOffset <> nX OrElse nYOffset <> nY Then

                    ' 修正超过范围的值（水面不是平的 有山谷和山坡 所以要处理边缘）
                    If nXOffset < 0 Then nXOffset = -nXOffset
                    ' Negative offsets are mirrored and ones past the far edge are pinned to the
                    ' last column or row, so source indices stay inside the image.
                    If nXOffset >= m_nBmpWidth Then nXOffset = m_nBmpWidth - 1
                    If nYOffset < 0 Then nYOffset = -nYOffset
                    If nYOffset >= m_nBmpHeight Then nYOffset = m_nBmpHeight - 1

                    ' 用产生折射的那一点的颜色来替换原来的颜色
                    m_byArrClrBuff(nY * m_nBmpWidthBySize + nX * 3) = _
                        m_byArrClrInfo(nYOffset * m_nBmpWidthBySize + nXOffset * 3)
                    m_byArrClrBuff(nY * m_nBmpWidthBySize + nX * 3 + 1) = _
                        m_byArrClrInfo(nYOffset * m_nBmpWidthBySize + nXOffset * 3 + 1)
                    m_byArrClrBuff(nY * m_nBmpWidthBySize + nX * 3 + 2) = _
                        m_byArrClrInfo(nYOffset * m_nBmpWidthBySize + nXOffset * 3 + 2)

                    ' 光照处理
                    nWaveTemp = m_nArrWaveNext(nX, nY)
                    ' The arithmetic shift divides negative depths by 32 and positive ones by 8,
                    ' flooring: -256 gives -8, 80 gives 10, and -1 still gives -1.
                    nWaveTemp >>= If(nWaveTemp < 0, 5, 3)
                    ' The same amount is added to all three bytes, so their order within the pixel
                    ' does not matter here.
                    clrRed = m_byArrClrInfo(nYOffset * m_nBmpWidthBySize + nXOffset * 3) + nWaveTemp
                    clrGreen = m_byArrClrInfo(nYOffset * m_nBmpWidthBySize + nXOffset * 3 + 1) + nWaveTemp
                    clrBlue = m_byArrClrInfo(nYOffset * m_nBmpWidthBySize + nXOffset * 3 + 2) + nWaveTemp

                    ' 设置颜色
                    If nWaveTemp < 0 Then

                        clrRed = If(clrRed < 0, 0, clrRed)
                        clrGreen = If(clrGreen < 0, 0, clrGreen)
                        clrBlue = If(clrBlue < 0, 0, clrBlue)

                    Else

                        clrRed = If(clrRed > 255, 255, clrRed)
                        clrGreen = If(clrGreen > 255, 255, clrGreen)
                        clrBlue = If(clrBlue > 255, 255, clrBlue)
                    End If

                    m_byArrClrBuff(nY * m_nBmpWidthBySize + nX * 3) = CByte(clrRed)
                    m_byArrClrBuff(nY * m_nBmpWidthBySize + nX * 3 + 1) = CByte(clrGreen)
                    m_byArrClrBuff(nY * m_nBmpWidthBySize + nX * 3 + 2) = CByte(clrBlue)
                End If
            Next
        Next

        ' 缓冲拷到前台显示
        Marshal.Copy(m_byArrClrBuff, 0, bmpdata.Scan0, m_byArrClrBuff.Length)
        m_bmp.UnlockBits(bmpdata)
        Me.Refresh()

        ' 交换当前帧-下一帧缓冲（因为 移动水面上每一点的值（上下左右四个点的和再除以2然后减去下一帧的高度就是下一帧的高度）的值跟当前帧有关）
        Dim nTemp(,) As Integer
        ' The arrays are swapped, not copied, so the old current frame becomes the two-frames-back
        ' input for the next step.
        nTemp = m_nArrWaveCurrent
        m_nArrWaveCurrent = m_nArrWaveNext
        m_nArrWaveNext = nTemp

    End Sub


    Private Sub timerSetWave_Tick(sender As Object, e As System.EventArgs) Handles timerSetWave.Tick
        Dim wave As Random = New Random

        For i As Integer = 0 To 4

            SetWavePoint(wave.Next(m_nBmpWidth - 1), _
                         wave.Next(m_nBmpHeight - 1), _
                         wave.Next(5, 10), _
                         wave.Next(32, 128))
        Next
    End Sub

    ' 设置高点
    ' x,y：中心坐标 r：半径 h：水面产生的“水波深度”
    Public Sub SetWavePoint(ByVal x As Integer, ByVal y As Integer, ByVal r As Integer, ByVal h As Integer)

        Dim nStartX As Integer
        Dim nEndX As Integer
        Dim nStartY As Integer
        Dim nEndY As Integer
        Dim nX As Integer
        Dim nY As Integer

        nStartX = If(x - r < 0, 0, x - r)
        nStartY = If(y - r < 0, 0, y - r)
        nEndX = If(x + r >= m_nBmpWidth, m_nBmpWidth - 1, x + r)
        nEndY = If(y + r >= m_nBmpHeight, m_nBmpHeight - 1, y + r)

        ' 以鼠标当前位置为中心画圆
        For nX = nStartX To nEndX - 1
            For nY = nStartY To nEndY - 1

                ' Only points strictly inside the radius are set. The loops stop one short of the
                ' clamped end, so the last row and column are never written.
                If (nX - x) * (nX - x) + (nY - y) * (nY - y) < r * r Then

                    m_nArrWaveCurrent(nX, nY) = -h

                End If
            Next
        Next
    End Sub

#Region "将文本绘图"
    ''' <summary>
    ''' Draws a glow: the text in the back colour at alpha 16 is stamped at 7×7 offsets into a
    ''' bitmap 6 px larger, so the overlaps build up a halo. The fore colour is then drawn centred
    ''' at (3,3). The caller owns the returned bitmap.
    ''' </summary>
    Public Shared Function ImageFromText(ByVal strText As String, ByVal fnt As Font, ByVal clrFore As Color, ByVal clrBack As Color) As Image
        Dim bmp As Bitmap = Nothing
        ' A screen Graphics, used only to measure the text.
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Dim size As SizeF = g.MeasureString(strText, fnt)
            Using bmp0 As Bitmap = New Bitmap(CInt(size.Width), CInt(size.Height))
                Using g0 As Graphics = Graphics.FromImage(bmp0)
                    Using brush0 As New SolidBrush(Color.FromArgb(16, clrBack.R, clrBack.G, clrBack.B))
                        Using brush1 As New SolidBrush(clrFore)
                            g0.SmoothingMode = SmoothingMode.HighQuality
                            g0.InterpolationMode = InterpolationMode.HighQualityBilinear
                            g0.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                            g0.DrawString(strText, fnt, brush0, 0, 0)
                            bmp = New Bitmap(bmp0.Width + 6, bmp0.Height + 6)
                            Using g1 As Graphics = Graphics.FromImage(bmp)
                                g1.SmoothingMode = SmoothingMode.HighQuality
                                g1.InterpolationMode = InterpolationMode.HighQualityBilinear
                                g1.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                                For i As Integer = 0 To 6
                                    For j As Integer = 0 To 6
                                        g1.DrawImageUnscaled(bmp0, i, j)
                                    Next
                                Next
                                g1.DrawString(strText, fnt, brush1, 3, 3)
                            End Using
                        End Using
                    End Using
                End Using
            End Using
        End Using
        Return bmp
    End Function

    ' 将文本画在窗体上
    Dim _bmpText As Bitmap
    Private Sub Label1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint
        e.Graphics.DrawImageUnscaled(_bmpText, 2, 5)
    End Sub
#End Region

End Class
