Imports System.IO
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form

#Region "石英钟面板"

    ' 面板图片按路径缓存，换了方案（图片路径变了）才重新读入；读入内存，不占住文件。
    Private 面板图片 As Image
    ''' <summary>
    ''' Holds the path that the cached 面板图片 was read from. 取面板图片 compares it with 图片路径 to decide
    ''' whether to reload.
    ''' </summary>
    Private 面板图片来源 As String
    ' 指针阴影图片同样按三个路径缓存。
    Private 阴影图片来源 As String

    ''' <summary>
    ''' 画出当前时刻的石英钟并交给分层窗口。石英跳秒且开了反弹效果时，
    ''' 随后由后台线程先画一帧反弹（秒针略回退），再画一帧恢复。
    ''' </summary>
    Private Sub 石英钟标准面板()
        ' Drawing errors are swallowed, so the bounce check below still runs even when this frame
        ' failed.
        Try
            显示石英钟(False)
        Catch ex As Exception
        End Try
        ' The settings are compared as the string "1". Mode 0 of 秒针转动效果 is the jumping second
        ' hand, the only mode that gets a bounce.
        If 反弹效果 = "1" And 显示秒针 = "1" And 秒针转动效果 = 0 Then
            ' A new thread is made on each call. Marking it as background means a pending bounce
            ' does not keep the process alive at exit.
            Dim 反弹线程 As New Thread(AddressOf 秒针反弹过程)
            反弹线程.IsBackground = True
            反弹线程.Start()
        End If
    End Sub

    ''' <summary>秒针落到刻度上后回弹一下再回到刻度。</summary>
    Private Sub 秒针反弹过程()
        ' The two 60 ms waits space the bounced frame and the restored frame, so the whole bounce
        ' lasts about 120 ms after the normal frame.
        Thread.Sleep(60)
        反弹面板委托处理过程()
        Thread.Sleep(60)
        恢复面板委托处理过程()
    End Sub

    Private Sub 石英钟反弹面板()
        Try
            显示石英钟(True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub 石英钟恢复面板()
        Try
            显示石英钟(False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 与 主窗口_Load 相同：在兼容内存 DC 上画好整幅钟面，再用 UpdateLayeredWindow
    ''' 以 m_blong 的透明度更新分层窗口。窗口客户区（无边框窗口即整个窗口）大小随面板图片和缩放比例变化。
    ''' </summary>
    Private Sub 显示石英钟(是否反弹 As Boolean)
        Dim 面板 As Image = 取面板图片()
        Dim 宽 As Integer = CInt(面板.Width * 缩放比例)
        Dim 高 As Integer = CInt(面板.Height * 缩放比例)
        ' The window is resized only when the size changes. For example, a 200×200 panel at 缩放比例
        ' 1.5 needs 300×300.
        If ClientSize.Width <> 宽 Or ClientSize.Height <> 高 Then ClientSize = New Size(宽, 高)
        窗体句柄 = Handle
        窗体DC = GetDC(窗体句柄)
        内存DC = CreateCompatibleDC(窗体DC)
        位图 = CreateCompatibleBitmap(窗体DC, 宽, 高)
        ' Selecting the bitmap into the memory DC makes everything drawn through 画布 land on that
        ' bitmap, which UpdateLayeredWindow then copies to the window.
        SelectObject(内存DC, 位图)
        画布 = Graphics.FromHdc(内存DC)
        Try
            绘制石英钟(画布, 是否反弹)
            ' Flag 2 is ULW_ALPHA, so the bitmap's per-pixel alpha is combined with the blend
            ' settings in m_blong.
            UpdateLayeredWindow(窗体句柄, 窗体DC, 0, ClientSize, 内存DC, poi, 0, m_blong, 2)
        Finally
            画布.Dispose()
            ' The Finally block frees the DC, the memory DC and the bitmap on every frame, even
            ' when drawing throws, so GDI handles do not pile up once per tick.
            ReleaseDC(窗体句柄, 窗体DC)
            DeleteDC(内存DC)
            DeleteObject(位图)
        End Try
    End Sub

    Private Function 取面板图片() As Image
        ' A changed 图片路径 disposes the old image before loading the new one. An unchanged path
        ' reuses the cached image on every frame.
        If 面板图片 Is Nothing OrElse 面板图片来源 <> 图片路径 Then
            If 面板图片 IsNot Nothing Then 面板图片.Dispose()
            面板图片 = 读入图片(图片路径)
            面板图片来源 = 图片路径
        End If
        Return 面板图片
    End Function

    ''' <summary>整个读入内存再生成图片，不占住文件。</summary>
    Private Shared Function 读入图片(路径 As String) As Bitmap
        Return New Bitmap(New MemoryStream(File.ReadAllBytes(路径)))
    End Function

    ''' <summary>
    ''' 在画布上画一帧钟面：按缩放比例画面板图片，按模式画液晶时间，再按指针类型画指针
    ''' （0 线形、1 剑形、2 起为指针图片），阴影、秒针和时分针是否画出照设置。
    ''' 是否反弹为真时秒针画在反弹位置。指针位置取自 表盘指针参数 / 指针旋转的度数（即此刻时间）。
    ''' </summary>
    Public Sub 绘制石英钟(画布 As Graphics, 是否反弹 As Boolean)
        Dim 面板 As Image = 取面板图片()
        画布.SmoothingMode = SmoothingMode.HighQuality
        画布.InterpolationMode = InterpolationMode.HighQualityBicubic
        画布.DrawImage(面板, 0, 0, CInt(面板.Width * 缩放比例), CInt(面板.Height * 缩放比例))
        表盘指针参数()
        绘制液晶时间(画布)
        ' Val of a non-numeric or "0" 指针类型 gives 0, which selects the line hands.
        If Val(指针类型) > 1 Then
            绘制图片指针(画布, 是否反弹)
        Else
            绘制线条指针(画布, 是否反弹)
        End If
    End Sub

    ''' <summary>
    ''' 液晶模式（2、5、6、7）在第一个标志处居中写出时间，字体随模式和缩放比例，颜色同秒针，
    ''' 并用 tShadow 加阴影；误差修正按时数补偿液晶数字宽度的变化。
    ''' </summary>
    Private Sub 绘制液晶时间(画布 As Graphics)
        Dim 字体 As Font
        Dim 修正 As Single
        ' Any 模式 other than 2, 5, 6 or 7 draws no LCD time.
        Select Case 模式
            ' The mode 2 correction is used unscaled because 模式2比例误差修正 is already chosen per 缩放比例
            ' in the timer tables. The other modes multiply their correction by 缩放比例.
            Case "2" : 字体 = 模式2液晶字体 : 修正 = 模式2比例误差修正
            Case "5" : 字体 = 模式5液晶字体 : 修正 = 误差修正 * 缩放比例
            Case "6" : 字体 = 模式6液晶字体 : 修正 = 模式6误差修正 * 缩放比例
            Case "7" : 字体 = 模式7液晶字体 : 修正 = 误差修正 * 缩放比例
            Case Else : Exit Sub
        End Select
        ' A font that is not set leaves the LCD time blank instead of throwing.
        If 字体 Is Nothing Then Exit Sub
        ' "H:mm:ss" drops the leading zero of the hour, so 9:05:07 is one digit shorter than
        ' 19:05:07. That width change is what the hourly corrections offset.
        tShadow.Draw(画布, Format(Now, "H:mm:ss"), 字体, 数字画刷, New PointF(标志X(1) * 缩放比例 + 修正, 标志Y(1) * 缩放比例), 字符格式)
    End Sub

    ''' <summary>线形指针画成圆头线段，剑形时分针画成四边形；秒针总是线段。最后画针心圆点。</summary>
    Private Sub 绘制线条指针(画布 As Graphics, 是否反弹 As Boolean)
        Dim 剑形 As Boolean = Val(指针类型) = 1
        更换画笔()
        Dim 秒起X, 秒起Y, 秒终X, 秒终Y, 影起X, 影起Y, 影终X, 影终Y As Single
        ' Only the second hand and its shadow move in a bounce frame. The hour and minute hands
        ' use the same coordinates in both cases.
        If 是否反弹 Then
            秒起X = 反弹起点X : 秒起Y = 反弹起点Y : 秒终X = 反弹终点X : 秒终Y = 反弹终点Y
            影起X = 阴影反弹起点X : 影起Y = 阴影反弹起点Y : 影终X = 阴影反弹终点X : 影终Y = 阴影反弹终点Y
        Else
            秒起X = 秒针起点X : 秒起Y = 秒针起点Y : 秒终X = 秒针终点X : 秒终Y = 秒针终点Y
            影起X = 阴影秒针起点X : 影起Y = 阴影秒针起点Y : 影终X = 阴影秒针终点X : 影终Y = 阴影秒针终点Y
        End If

        ' Shadows are drawn before the hands so that each hand covers its own shadow.
        If 阴影效果 = "1" Then
            If 显示时分针 = "1" Then
                If 剑形 Then
                    画布.FillPolygon(阴影时画刷, 阴影时针结构)
                    画布.FillPolygon(阴影分画刷, 阴影分针结构)
                Else
                    画布.DrawLine(YhPen, 阴影时针起点X, 阴影时针起点Y, 阴影时针终点X, 阴影时针终点Y)
                    画布.DrawLine(YmPen, 阴影分针起点X, 阴影分针起点Y, 阴影分针终点X, 阴影分针终点Y)
                End If
            End If
            If 显示秒针 = "1" Then 画布.DrawLine(YsPen, 影起X, 影起Y, 影终X, 影终Y)
        End If

        If 显示时分针 = "1" Then
            If 剑形 Then
                画布.FillPolygon(时针画刷, 时针结构)
                画布.FillPolygon(分针画刷, 分针结构)
            Else
                画布.DrawLine(hPen, 时针起点X, 时针起点Y, 时针终点X, 时针终点Y)
                画布.DrawLine(mPen, 分针起点X, 分针起点Y, 分针终点X, 分针终点Y)
            End If
        End If
        If 显示秒针 = "1" Then 画布.DrawLine(sPen, 秒起X, 秒起Y, 秒终X, 秒终Y)

        ' The center dot takes the second hand's color when that hand is shown, otherwise the
        ' minute hand's color.
        If 显示秒针 = "1" Or 显示时分针 = "1" Then
            画布.FillEllipse(If(显示秒针 = "1", 秒针画刷, 分针画刷), 针心左边 - 圆心点半径, 针心顶边 - 圆心点半径, 圆心点半径 * 2, 圆心点半径 * 2)
        End If
    End Sub

    ''' <summary>按当前的指针颜色、阴影色和指针宽度重建画笔画刷。</summary>
    Private Sub 更换画笔()
        ' Every pen and brush is disposed and rebuilt on each frame. On the first call the fields
        ' are Nothing and are skipped.
        For Each 旧 As IDisposable In New IDisposable() {hPen, mPen, sPen, YhPen, YmPen, YsPen, 时针画刷, 分针画刷, 秒针画刷, 阴影时画刷, 阴影分画刷, 阴影秒画刷}
            If 旧 IsNot Nothing Then 旧.Dispose()
        Next
        hPen = 圆头画笔(时针颜色, 时针宽度) : mPen = 圆头画笔(分针颜色, 分针宽度) : sPen = 圆头画笔(秒针颜色, 秒针宽度)
        YhPen = 圆头画笔(时针阴影色, 时针宽度) : YmPen = 圆头画笔(分针阴影色, 分针宽度) : YsPen = 圆头画笔(秒针阴影色, 秒针宽度)
        时针画刷 = New SolidBrush(时针颜色) : 分针画刷 = New SolidBrush(分针颜色) : 秒针画刷 = New SolidBrush(秒针颜色)
        阴影时画刷 = New SolidBrush(时针阴影色) : 阴影分画刷 = New SolidBrush(分针阴影色) : 阴影秒画刷 = New SolidBrush(秒针阴影色)
    End Sub

    Private Shared Function 圆头画笔(颜色 As Color, 宽度 As Single) As Pen
        Dim 笔 As New Pen(颜色, 宽度)
        笔.StartCap = LineCap.Round
        笔.EndCap = LineCap.Round
        Return 笔
    End Function

    ''' <summary>
    ''' 指针图片绕针心旋转到 指针旋转的度数 给出的角度（0 度指向 12 点）。阴影先画：
    ''' 有阴影图片就用它，没有就把指针图片画成半透明灰色，都向右下偏移几个像素。
    ''' </summary>
    Private Sub 绘制图片指针(画布 As Graphics, 是否反弹 As Boolean)
        Dim 角度() As Single = 指针旋转的度数()
        ' The angle array holds the second at index 0, the minute at 1, the hour at 2 and the
        ' bounced second at 3.
        Dim 秒角 As Single = If(是否反弹, 角度(3), 角度(0))
        If 阴影效果 = "1" Then
            载入阴影图片()
            If 显示时分针 = "1" Then
                画阴影指针(画布, 时针图片, 时针图片Y, 时针阴影色, 角度(2), 时针新区域, 时针旧区域, 时针阴影图片偏移量)
                画阴影指针(画布, 分针图片, 分针图片Y, 分针阴影色, 角度(1), 分针新区域, 分针旧区域, 分针阴影图片偏移量)
            End If
            If 显示秒针 = "1" Then 画阴影指针(画布, 秒针图片, 秒针图片Y, 秒针阴影色, 秒角, 秒针新区域, 秒针旧区域, 秒针阴影图片偏移量)
        End If
        If 显示时分针 = "1" Then
            画旋转图片(画布, 时针图片, 角度(2), 针心左边, 针心顶边, 时针新区域, 时针旧区域, Nothing)
            画旋转图片(画布, 分针图片, 角度(1), 针心左边, 针心顶边, 分针新区域, 分针旧区域, Nothing)
        End If
        If 显示秒针 = "1" Then 画旋转图片(画布, 秒针图片, 秒角, 针心左边, 针心顶边, 秒针新区域, 秒针旧区域, Nothing)
    End Sub

    Private Sub 载入阴影图片()
        Dim 来源 As String = 时针阴影图片路径 & "|" & 分针阴影图片路径 & "|" & 秒针阴影图片路径
        ' The three shadow paths joined with "|" form the cache key, so the images are reloaded
        ' only when one of the paths changes.
        If 来源 = 阴影图片来源 Then Exit Sub
        时针图片Y = If(有时针阴影图片, 读入图片(时针阴影图片路径), Nothing)
        分针图片Y = If(有分针阴影图片, 读入图片(分针阴影图片路径), Nothing)
        秒针图片Y = If(有秒针阴影图片, 读入图片(秒针阴影图片路径), Nothing)
        阴影图片来源 = 来源
    End Sub

    Private Sub 画阴影指针(画布 As Graphics, 指针 As Bitmap, 阴影 As Bitmap, 阴影色 As Color, 角度 As Single, 新区域 As Rectangle, 旧区域 As Rectangle, 偏移量 As Integer)
        ' The offset grows with the scale. For example, an offset of 3 at 1.5 becomes 4.5 pixels.
        Dim 偏移 As Single = 偏移量 * 缩放比例
        ' A shadow image is preferred. Without one, a tinted copy of the hand is drawn. With
        ' neither image, no shadow is drawn.
        If 阴影 IsNot Nothing Then
            画旋转图片(画布, 阴影, 角度, 针心左边 + 偏移, 针心顶边 + 偏移, 新区域, 旧区域, Nothing)
        ElseIf 指针 IsNot Nothing Then
            ' 把指针图片的颜色换成阴影色，保留其透明度并按阴影色的透明度减淡。
            Dim 矩阵 As New ColorMatrix(New Single()() {
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 阴影色.A / 255.0F, 0},
                New Single() {阴影色.R / 255.0F, 阴影色.G / 255.0F, 阴影色.B / 255.0F, 0, 1}})
            ' With this matrix a pixel's alpha is multiplied by the shadow's A/255. For example,
            ' alpha 200 with A = 128 gives about 100.
            Using 属性 As New ImageAttributes
                属性.SetColorMatrix(矩阵)
                画旋转图片(画布, 指针, 角度, 针心左边 + 偏移, 针心顶边 + 偏移, 新区域, 旧区域, 属性)
            End Using
        End If
    End Sub

    ''' <summary>把图片的 旧区域 画到以 (x, y) 为原点、转过 角度 的 新区域 中。</summary>
    Private Shared Sub 画旋转图片(画布 As Graphics, 图片 As Image, 角度 As Single, x As Single, y As Single, 新区域 As Rectangle, 旧区域 As Rectangle, 属性 As ImageAttributes)
        ' A missing image is skipped, so a hand without a picture is simply not drawn.
        If 图片 Is Nothing Then Exit Sub
        ' Translating first and then rotating turns the image about (x, y). Restoring the saved
        ' state keeps that transform from affecting later drawing on the same canvas.
        Dim 原状态 As GraphicsState = 画布.Save()
        画布.TranslateTransform(x, y)
        画布.RotateTransform(角度)
        画布.DrawImage(图片, 新区域, 旧区域.X, 旧区域.Y, 旧区域.Width, 旧区域.Height, GraphicsUnit.Pixel, 属性)
        画布.Restore(原状态)
    End Sub

#End Region

End Class
