Namespace DFishShow

    ''' <summary>
    ''' 桌面宠物窗口：让一条 DFishShow.Animal 在屏幕上游来游去。Animal 的 LImage / RImage 是
    ''' 向左 / 向右游的动作条，横排 PicNum 帧。右键菜单的“关闭菜单”关掉它；系统配置模块的
    ''' 是否关闭宠物鱼 变为真时（锁屏结束）它也自行关闭。
    ''' </summary>
    Public Class AnimalShow
        Inherits System.Windows.Forms.Form

        Friend WithEvents 关闭菜单 As ToolStripMenuItem
        Private ReadOnly 宠物菜单 As ContextMenuStrip
        Private WithEvents 游动时钟 As Timer

        Private Shared ReadOnly 随机数 As New Random
        Private ReadOnly 宠物 As Global.DFishShow.Animal
        ''' <summary>
        ''' The frames are equal slices of one strip: a 480-px strip with PicNum 6 gives 80-px
        ''' frames, and 帧高 is the strip's full height, so PicNum must be at least 1.
        ''' </summary>
        Private ReadOnly 帧数, 帧宽, 帧高 As Integer
        Private 帧号 As Integer
        Private 向右 As Boolean
        ''' <summary>
        ''' Random.Next excludes its upper bound, so 横速 is 3 to 6 px a tick and 纵速 is −2 to 2.
        ''' </summary>
        Private 横速, 纵速 As Integer

        Public Sub New(ByVal anm As Global.DFishShow.Animal)
            宠物 = anm
            帧数 = anm.PicNum
            帧宽 = anm.LImage.Width \ 帧数
            帧高 = anm.LImage.Height

            关闭菜单 = New ToolStripMenuItem("关闭")
            宠物菜单 = New ContextMenuStrip
            宠物菜单.Items.Add(关闭菜单)
            游动时钟 = New Timer With {.Interval = 80}

            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            ' With magenta as the transparency key, the unpainted background and any magenta pixel
            ' in the strip show through, leaving only the fish.
            BackColor = Color.Magenta
            TransparencyKey = Color.Magenta
            DoubleBuffered = True
            ContextMenuStrip = 宠物菜单
            Icon = anm.AnimalIcon
            ClientSize = New Size(帧宽, 帧高)
            ' Both bounds leave room for the frame, so the fish starts wholly on screen.
            Location = New Point(随机数.Next(0, 屏幕宽度 - 帧宽), 随机数.Next(0, 屏幕高度 - 帧高))
            向右 = 随机数.Next(2) = 1
            横速 = 随机数.Next(3, 7)
            纵速 = 随机数.Next(-2, 3)
        End Sub

        Private Sub AnimalShow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            游动时钟.Start()
        End Sub

        ''' <summary>每一拍换一帧并游一步；碰到屏幕左右边掉头，碰到上下边改变上下方向，偶尔随意换个上下方向。</summary>
        Private Sub 游动时钟_Tick(sender As Object, e As EventArgs) Handles 游动时钟.Tick
            ' The flag is checked before moving, so the fish closes on the first tick after it
            ' turns true.
            If 是否关闭宠物鱼 Then
                Close()
                Exit Sub
            End If
            帧号 = (帧号 + 1) Mod 帧数
            Dim x As Integer = Left + If(向右, 横速, -横速)
            Dim y As Integer = Top + 纵速
            ' At the side edges the window is clamped and turns, which also swaps the strip in
            ' OnPaint; at the top or bottom the vertical speed keeps its size and changes sign.
            If x <= 0 Then x = 0 : 向右 = True
            If x >= 屏幕宽度 - Width Then x = 屏幕宽度 - Width : 向右 = False
            If y <= 0 Then y = 0 : 纵速 = Math.Abs(纵速)
            If y >= 屏幕高度 - Height Then y = 屏幕高度 - Height : 纵速 = -Math.Abs(纵速)
            ' About one tick in 40, roughly every 3.2 s, the vertical speed is drawn again.
            If 随机数.Next(40) = 0 Then 纵速 = 随机数.Next(-2, 3)
            Location = New Point(x, y)
            If 屏幕.屏幕是否已锁() Then BringToFront() ' 锁屏窗口在宠物之后才显示，游在它上面
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim 图 As Image = If(向右, 宠物.RImage, 宠物.LImage)
            If 图 Is Nothing Then Exit Sub
            ' The source rectangle picks frame 帧号 from the strip: frame 2 of 80-px frames starts
            ' at x = 160.
            e.Graphics.DrawImage(图, New Rectangle(0, 0, 帧宽, 帧高), New Rectangle(帧号 * 帧宽, 0, 帧宽, 帧高), GraphicsUnit.Pixel)
        End Sub

        Private Sub 关闭菜单_Click(sender As Object, e As EventArgs) Handles 关闭菜单.Click
            Close()
        End Sub

        Private Sub AnimalShow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
            游动时钟.Stop()
            游动时钟.Dispose()
            宠物菜单.Dispose()
            Dispose()
        End Sub

    End Class

End Namespace
