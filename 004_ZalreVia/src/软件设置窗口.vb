' Settings form for the clock: it changes the background image and text colour, the hand colours
' and movement effect, the scale, the skin and pointer schemes, the lock hotkey and the spoken
' language. Checkbox, radio, colour and combo-box handlers write their key into the 系统配置 section
' of the INI at 配置文件路径 as soon as they fire, and then update shared globals or call 主窗口.加载软件设置.
' The hotkey, second-hand length and hand-centre offsets are written in FormClosed. Load sets
' 设置窗口是否打开 and removes the main window's context menus, and FormClosed restores them. Combo-box
' handlers act only while 是否手动打开 is set by focus, and the three Label drag handlers share 是否开始 and
' lastMousePosition.
Option Explicit On
Imports System.IO
Imports Clock.程序
Imports Clock.图形图像
Imports Clock.系统
Imports ZalreVia.程序辅助类
Partial Public Class 软件设置窗口
    
    ''' <summary>
    ''' Point.Empty is the "no previous point yet" marker for the three Label drag handlers, so a
    ''' real recorded point of (0,0) also counts as unset. It is only empty at construction, so
    ''' later drags measure from the last point recorded.
    ''' </summary>
    Private lastMousePosition As Point = Point.Empty
    ''' <summary>
    ''' Set on MouseDown and cleared on MouseUp of Label1 to Label3; the MouseMove handlers change
    ''' values only while it is True.
    ''' </summary>
    Private 是否开始 As Boolean
    ''' <summary>
    ''' Hover flag read by 语言标签_Paint to draw the grey highlight.
    ''' </summary>
    Private 语言标签是否绘制 As Boolean
    ''' <summary>
    ''' Hover flag read by 锁屏标签_Paint to draw the grey highlight.
    ''' </summary>
    Private 锁屏标签是否绘制 As Boolean
    ''' <summary>
    ''' Each dropped path is handled in order, so when several valid images are dropped the last one
    ''' ends up as both the background and the saved INI value.
    ''' </summary>
    Private Sub 软件设置窗口_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim 文件名() As String
        Dim 文件路径 As String
        Dim ms As String
        Dim bm As System.Drawing.Bitmap
        Dim buf As Byte()
        文件名 = e.Data.GetData(DataFormats.FileDrop)
        For Each 文件路径 In 文件名
            ms = 文件路径
            If 文件是否为图片(ms) = False Then
                语音朗读("更换背景图片失败，、请确认拖入的是否为图片文件。")
                ' TopMost is dropped around the message box so the box is not hidden behind this
                ' form, then put back.
                Me.TopMost = False
                MsgBox("更换背景图片失败，请确认拖入的是否为图片文件。", MsgBoxStyle.Critical, "京鼎石英钟")
                Me.TopMost = True
            Else
                Try
                    ' The bytes are read into memory first, so the Bitmap keeps its MemoryStream
                    ' and not the file on disk.
                    buf = System.IO.File.ReadAllBytes(ms)
                    bm = New System.Drawing.Bitmap(New System.IO.MemoryStream(buf))
                    Me.BackgroundImage = bm
                    写INI("系统配置", "窗口背景图片", ms, 配置文件路径)
                Catch
                End Try
            End If
        Next
    End Sub
    Private Sub 软件设置窗口_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) = True Then
            ' Without a non-None effect the DragDrop event would not fire.
            e.Effect = DragDropEffects.All
        End If
    End Sub
    Private Sub 软件设置窗口_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles 框架.MouseDown, Me.MouseDown, 圆形时钟.MouseDown, Panel1.MouseDown
        ' Releasing the capture and sending WM_NCLBUTTONDOWN with HTCAPTION makes Windows treat a
        ' press on the form, 框架, 圆形时钟 or Panel1 as a title-bar drag.
        ReleaseCapture()
        SendMessageA(Me.Handle, &HA1, 2, 0)
    End Sub
    Private Sub 软件设置窗口_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles 框架.MouseMove, Me.MouseMove, 圆形时钟.MouseMove, Panel1.MouseMove
        Dim x As Integer
        Dim y As Integer
        x = Me.Location.X
        y = Me.Location.Y
        ' Clamps the form inside 屏幕宽度 × 屏幕高度 after a drag. Example: on a 1920-wide screen a
        ' 400-wide form at X 1700 is moved back to X 1520.
        If x > 屏幕宽度 - Me.Width Then x = 屏幕宽度 - Me.Width
        If y > 屏幕高度 - Me.Height Then y = 屏幕高度 - Me.Height
        ' Checked after the right/bottom clamp, so a form larger than the screen ends up at 0.
        If x < 0 Then x = 0
        If y < 0 Then y = 0
        Me.Location = New Point(x, y)
    End Sub

    ''' <summary>
    ''' Undoes what Load set up: it clears the open flag and gives the menus back to the main window
    ''' and the tray icon. It then saves the values that are only kept in memory while the form is
    ''' open.
    ''' </summary>
    Private Sub 软件设置窗口_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        设置窗口是否打开 = False
        主窗口.ContextMenuStrip = 主窗口.菜单
        主窗口.通知栏提示.ContextMenuStrip = 主窗口.菜单
        ' The stored hotkey value is "A|B|text|". Field 2 is the displayed text, so the value must
        ' hold at least three fields or the index throws.
        Dim 锁屏密码 As String = Split(读INI("系统配置", "锁屏热键", "", 配置文件路径), "|")(2)
        ' "无" stores zero key codes. Any other text is saved only when it differs from the stored
        ' one, and 主窗口.注册热键 is called only in these two branches.
        If 热键框.Text = "无" Then
            写INI("系统配置", "锁屏热键", 0 & "|" & 0 & "|" & 热键框.Text & "|", 配置文件路径) '将热键字符串写入配置文件   
            主窗口.注册热键()
        ElseIf 热键框.Text <> 锁屏密码 Then
            写INI("系统配置", "锁屏热键", 热键框.热键A值 & "|" & 热键框.热键B值 & "|" & 热键框.Text & "|", 配置文件路径) '将热键字符串写入配置文件
            主窗口.注册热键()
        End If
        写INI("系统配置", "秒针长度", 秒针长度, 配置文件路径)
        写INI("系统配置", "针心位置", 针心左边框.Value & "|" & 针心顶边框.Value & "|", 配置文件路径)
        ' Runs after every value has been written. Clearing the background and calling Dispose
        ' then release this form, so the next open builds a fresh instance.
        GC.Collect()
        Me.BackgroundImage = Nothing
        Dispose()
    End Sub

   
    Private Sub 软件设置窗口_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Only an existing file is loaded. Reading the bytes into memory avoids holding the image
        ' file open.
        Dim 背景图片路径 As String = 读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If System.IO.File.Exists(背景图片路径) Then
            Me.BackgroundImage = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(背景图片路径)))
        End If
        反弹.ForeColor = 窗口文字颜色
        阴影.ForeColor = 窗口文字颜色
        秒针.ForeColor = 窗口文字颜色
        时分针.ForeColor = 窗口文字颜色
        音效.ForeColor = 窗口文字颜色
        右键菜单.ForeColor = 窗口文字颜色
        ' The same list of controls is recoloured in 换皮肤1_Click and 圆形时钟_MyDoubleClick, so a new
        ' text-bearing control must be added in all three places.
        Label9.ForeColor = 窗口文字颜色
        Label7.ForeColor = 窗口文字颜色
        Label4.ForeColor = 窗口文字颜色
        语言标签.ForeColor = 窗口文字颜色
        锁屏标签.ForeColor = 窗口文字颜色
        Label1.ForeColor = 窗口文字颜色
        Label2.ForeColor = 窗口文字颜色
        Label3.ForeColor = 窗口文字颜色
        Label10.ForeColor = 窗口文字颜色
        Label11.ForeColor = 窗口文字颜色
        Label12.ForeColor = 窗口文字颜色
        石英效果单选框.ForeColor = 窗口文字颜色
        半自动效果单选框.ForeColor = 窗口文字颜色
        机械效果单选框.ForeColor = 窗口文字颜色
        反弹.ForeColor = 窗口文字颜色
        圆形时钟.表刻度色 = 窗口文字颜色
        设置窗口是否打开 = True
        主窗口.ContextMenuStrip = Nothing
        主窗口.通知栏提示.ContextMenuStrip = Nothing
        热键框.Text = Split(读INI("系统配置", "锁屏热键", "", 配置文件路径), "|")(2)
        设置窗口加载配置()
        ' The 时钟cur cursor marks clickable controls. Label1 to Label3 get 左右移动cur because dragging
        ' sideways over them changes values.
        Me.Cursor = 时钟cur
        方案框.Cursor = 时钟cur
        比例框.Cursor = 时钟cur
        类型框.Cursor = 时钟cur
        语言类型框.Cursor = 时钟cur
        反弹.Cursor = 时钟cur
        阴影.Cursor = 时钟cur
        秒针.Cursor = 时钟cur
        时分针.Cursor = 时钟cur
        音效.Cursor = 时钟cur
        右键菜单.Cursor = 时钟cur
        石英效果单选框.Cursor = 时钟cur
        半自动效果单选框.Cursor = 时钟cur
        机械效果单选框.Cursor = 时钟cur
        秒针颜色框.Cursor = 时钟cur
        Label1.Cursor = 左右移动cur
        Label2.Cursor = 左右移动cur
        Label3.Cursor = 左右移动cur

    End Sub

    Private Sub 换皮肤1_Click(sender As Object, e As System.EventArgs) Handles 换皮肤1.Click
        ' The dialog opens in the program's bundled background-image folder.
        OpenFileDialog1.InitialDirectory = Application.StartupPath & "\界面\窗口背景图片\"
        OpenFileDialog1.Title = "请选择背景图片"
        OpenFileDialog1.Filter = "图片文件(*.bmp;*.jpg; *.jpeg;*.png)|*.bmp;*.jpg; *.jpeg;*.png"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Loaded from a byte copy so the chosen file stays unlocked. A file that cannot be
            ' decoded throws here, before anything is written.
            Dim buf As Byte() = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
            Dim bm As System.Drawing.Bitmap = New System.Drawing.Bitmap(New System.IO.MemoryStream(buf))
            写INI("系统配置", "窗口背景图片", OpenFileDialog1.FileName, 配置文件路径)
            Me.BackgroundImage = bm
            窗口文字颜色 = 颜色值转颜色(读INI("系统配置", "窗口文字颜色", "", 配置文件路径))
            反弹.ForeColor = 窗口文字颜色
            阴影.ForeColor = 窗口文字颜色
            秒针.ForeColor = 窗口文字颜色
            时分针.ForeColor = 窗口文字颜色
            音效.ForeColor = 窗口文字颜色
            右键菜单.ForeColor = 窗口文字颜色
            Label9.ForeColor = 窗口文字颜色
            Label7.ForeColor = 窗口文字颜色
            Label4.ForeColor = 窗口文字颜色
            语言标签.ForeColor = 窗口文字颜色
            锁屏标签.ForeColor = 窗口文字颜色
            Label1.ForeColor = 窗口文字颜色
            Label2.ForeColor = 窗口文字颜色
            Label3.ForeColor = 窗口文字颜色
            Label10.ForeColor = 窗口文字颜色
            Label11.ForeColor = 窗口文字颜色
            Label12.ForeColor = 窗口文字颜色
            石英效果单选框.ForeColor = 窗口文字颜色
            半自动效果单选框.ForeColor = 窗口文字颜色
            机械效果单选框.ForeColor = 窗口文字颜色
            反弹.ForeColor = 窗口文字颜色
            圆形时钟.表刻度色 = 窗口文字颜色
        End If
        框架.Focus()
    End Sub

    ''' <summary>
    ''' The MyMouseUp handlers only force a repaint; the matching Paint handler below applies the
    ''' colour.
    ''' </summary>
    Private Sub 时针颜色框_MyMouseUp(sender As Object, e As System.EventArgs) Handles 时针颜色框.MyMouseUp
        时针颜色框.Refresh()
    End Sub
    Private Sub 分针颜色框_MyMouseUp(sender As Object, e As System.EventArgs) Handles 分针颜色框.MyMouseUp
        分针颜色框.Refresh()
    End Sub
    Private Sub 秒针颜色框_MyMouseUp(sender As Object, e As System.EventArgs) Handles 秒针颜色框.MyMouseUp
        秒针颜色框.Refresh()
    End Sub
    ''' <summary>
    ''' Every repaint of the box, including ordinary invalidation, copies its colour to 圆形时钟, writes
    ''' the 时针颜色 key and reloads the main window's settings.
    ''' </summary>
    Private Sub 时针颜色框_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles 时针颜色框.Paint
        圆形时钟.时针色 = 时针颜色框.颜色
        写INI("系统配置", "时针颜色", 颜色转颜色值(时针颜色框.颜色), 配置文件路径)
        主窗口.加载软件设置()
    End Sub
    ''' <summary>
    ''' Same repaint-driven path as 时针颜色框_Paint, for the minute hand.
    ''' </summary>
    Private Sub 分针颜色框_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles 分针颜色框.Paint
        圆形时钟.分针色 = 分针颜色框.颜色
        写INI("系统配置", "分针颜色", 颜色转颜色值(分针颜色框.颜色), 配置文件路径)
        主窗口.加载软件设置()
    End Sub
    ''' <summary>
    ''' Same repaint-driven path as 时针颜色框_Paint, for the second hand.
    ''' </summary>
    Private Sub 秒针颜色框_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles 秒针颜色框.Paint
        圆形时钟.秒针色 = 秒针颜色框.颜色
        写INI("系统配置", "秒针颜色", 颜色转颜色值(秒针颜色框.颜色), 配置文件路径)
        主窗口.加载软件设置()
    End Sub
    Private Sub 圆形时钟_MyDoubleClick(sender As Object, e As System.EventArgs) Handles 圆形时钟.MyDoubleClick
        ' AndAlso short-circuits, so the colour dialog is shown only when 圆形时钟.单击是否有效 is True.
        If 圆形时钟.单击是否有效 AndAlso ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            写INI("系统配置", "窗口文字颜色", 颜色转颜色值(ColorDialog1.Color), 配置文件路径)
            窗口文字颜色 = ColorDialog1.Color
            反弹.ForeColor = 窗口文字颜色
            阴影.ForeColor = 窗口文字颜色
            秒针.ForeColor = 窗口文字颜色
            时分针.ForeColor = 窗口文字颜色
            音效.ForeColor = 窗口文字颜色
            右键菜单.ForeColor = 窗口文字颜色
            Label9.ForeColor = 窗口文字颜色
            Label7.ForeColor = 窗口文字颜色
            Label4.ForeColor = 窗口文字颜色
            语言标签.ForeColor = 窗口文字颜色
            锁屏标签.ForeColor = 窗口文字颜色
            Label1.ForeColor = 窗口文字颜色
            Label2.ForeColor = 窗口文字颜色
            Label3.ForeColor = 窗口文字颜色
            Label10.ForeColor = 窗口文字颜色
            Label11.ForeColor = 窗口文字颜色
            Label12.ForeColor = 窗口文字颜色
            石英效果单选框.ForeColor = 窗口文字颜色
            半自动效果单选框.ForeColor = 窗口文字颜色
            机械效果单选框.ForeColor = 窗口文字颜色
            反弹.ForeColor = 窗口文字颜色
            圆形时钟.表刻度色 = 窗口文字颜色
        End If
    End Sub
    ''' <summary>
    ''' Each checkbox stores its state as 1 or 0 in a global and in the INI key of the same name.
    ''' </summary>
    Private Sub 反弹_Click(sender As Object, e As System.EventArgs) Handles 反弹.Click
        反弹效果 = IIf(反弹.Checked, 1, 0)
        写INI("系统配置", "反弹效果", 反弹效果, 配置文件路径)
    End Sub
    ''' <summary>
    ''' Same 1/0 scheme for the shadow effect.
    ''' </summary>
    Private Sub 阴影_Click(sender As Object, e As System.EventArgs) Handles 阴影.Click
        阴影效果 = IIf(阴影.Checked, 1, 0)
        写INI("系统配置", "阴影效果", 阴影效果, 配置文件路径)
    End Sub
    ''' <summary>
    ''' Same 1/0 scheme for showing the second hand.
    ''' </summary>
    Private Sub 秒针_Click(sender As Object, e As System.EventArgs) Handles 秒针.Click
        显示秒针 = IIf(秒针.Checked, 1, 0)
        写INI("系统配置", "显示秒针", 显示秒针, 配置文件路径)
    End Sub
    ''' <summary>
    ''' Same 1/0 scheme for showing the hour and minute hands.
    ''' </summary>
    Private Sub 时分针_Click(sender As Object, e As System.EventArgs) Handles 时分针.Click
        显示时分针 = IIf(时分针.Checked, 1, 0)
        写INI("系统配置", "显示时分针", 显示时分针, 配置文件路径)
    End Sub
    ''' <summary>
    ''' Same 1/0 scheme for the ticking sound.
    ''' </summary>
    Private Sub 音效_Click(sender As Object, e As System.EventArgs) Handles 音效.Click
        秒针音效 = IIf(音效.Checked, 1, 0)
        写INI("系统配置", "秒针音效", 秒针音效, 配置文件路径)
    End Sub
    ''' <summary>
    ''' This setting goes to no INI key. The desktop menu entry is added or removed by its caption
    ''' txt1, with the running executable as its icon.
    ''' </summary>
    Private Sub 右键菜单_Click(sender As Object, e As System.EventArgs) Handles 右键菜单.Click
        Dim txt1 As String = "打开京鼎电脑石英钟"
        Dim ico As String = Application.ExecutablePath
        Dim txt2 As String = "石英钟"
        If 右键菜单.Checked = True Then
            Clock.右键菜单.在桌面空白处(txt1, ico)
        Else
            Clock.右键菜单.删除桌面菜单(txt1)
        End If
    End Sub
    ''' <summary>
    ''' Effect codes are 0 quartz, 1 mechanical and 2 semi-auto. Only quartz enables the bounce
    ''' checkbox and stops 机械效果时钟. 0.005236 rad is 0.3° × π/180.
    ''' </summary>
    Private Sub 石英效果单选框_Click(sender As Object, e As System.EventArgs) Handles 石英效果单选框.Click
        秒针转动效果 = 0
        写INI("系统配置", "秒针转动效果", 0, 配置文件路径)
        反弹.Enabled = True
        弧度差 = 0.005236
        度数差 = 0.3
        主窗口.机械效果时钟.Enabled = False
    End Sub
    ''' <summary>
    ''' 0.0105 rad ≈ 0.6°, twice the step of the other two modes, with the timer ticking every 25
    ''' ms.
    ''' </summary>
    Private Sub 半自动效果单选框_Click(sender As Object, e As System.EventArgs) Handles 半自动效果单选框.Click
        秒针转动效果 = 2
        写INI("系统配置", "秒针转动效果", 2, 配置文件路径)
        反弹.Enabled = False
        弧度差 = 0.0105
        度数差 = 0.6
        主窗口.机械效果时钟.Interval = 25
        主窗口.机械效果时钟.Enabled = True
    End Sub
    ''' <summary>
    ''' Same 0.3° step as quartz, but driven by 机械效果时钟 at 50 ms.
    ''' </summary>
    Private Sub 机械效果单选框_Click(sender As Object, e As System.EventArgs) Handles 机械效果单选框.Click
        秒针转动效果 = 1
        写INI("系统配置", "秒针转动效果", 1, 配置文件路径)
        反弹.Enabled = False
        弧度差 = 0.005236
        度数差 = 0.3
        主窗口.机械效果时钟.Interval = 50
        主窗口.机械效果时钟.Enabled = True
    End Sub

   
    ''' <summary>
    ''' Always updates 秒针长度. Image pointers (类型框 index above 1) also reload the three hand bitmaps
    ''' and their size and centre keys from the INI, then rebuild the derived lengths.
    ''' </summary>
    Private Sub 秒针长度框_ValueChanged(sender As Object, e As System.EventArgs) Handles 秒针长度框.ValueChanged
        秒针长度 = CSng(秒针长度框.Value)
        If 类型框.SelectedIndex > 1 Then
            主窗口.秒针图片 = New Bitmap(New MemoryStream(File.ReadAllBytes(主窗口.秒针图片路径)))
            主窗口.分针图片 = New Bitmap(New MemoryStream(File.ReadAllBytes(主窗口.分针图片路径)))
            主窗口.时针图片 = New Bitmap(New MemoryStream(File.ReadAllBytes(主窗口.时针图片路径)))
            ' Size and centre keys are "X|Y" strings. An empty or malformed value makes
            ' Split(...)(1) or CInt throw here.
            Dim 时针中心 As String = 读INI("系统配置", "时针中心位置", "", 配置文件路径)
            时针旋转点.X = CInt(Split(时针中心, "|")(0))
            时针旋转点.Y = CInt(Split(时针中心, "|")(1))
            Dim 分针中心 As String = 读INI("系统配置", "分针中心位置", "", 配置文件路径)
            分针旋转点.X = CInt(Split(分针中心, "|")(0))
            分针旋转点.Y = CInt(Split(分针中心, "|")(1))
            Dim 秒针中心 As String = 读INI("系统配置", "秒针中心位置", "", 配置文件路径)
            秒针旋转点.X = CInt(Split(秒针中心, "|")(0))
            秒针旋转点.Y = CInt(Split(秒针中心, "|")(1))
            Dim 时针尺寸 As String = 读INI("系统配置", "时针大小", "", 配置文件路径)
            时针大小.Width = CInt(Split(时针尺寸, "|")(0))
            时针大小.Height = CInt(Split(时针尺寸, "|")(1))
            Dim 分针尺寸 As String = 读INI("系统配置", "分针大小", "", 配置文件路径)
            分针大小.Width = CInt(Split(分针尺寸, "|")(0))
            分针大小.Height = CInt(Split(分针尺寸, "|")(1))
            Dim 秒针尺寸 As String = 读INI("系统配置", "秒针大小", "", 配置文件路径)
            秒针大小.Width = CInt(Split(秒针尺寸, "|")(0))
            秒针大小.Height = CInt(Split(秒针尺寸, "|")(1))
            时秒针长比 = 0.54
            分秒针长比 = 0.69
            时针长比 = 时针旋转点.Y / 时针大小.Height
            分针长比 = 分针旋转点.Y / 分针大小.Height
            时针宽比 = 时针大小.Width / 时针大小.Height
            分针宽比 = 分针大小.Width / 分针大小.Height
            秒针宽比 = 秒针大小.Width / 秒针大小.Height
            时末端比 = (时针大小.Height - 时针旋转点.Y) / 时针大小.Height
            分末端比 = (分针大小.Height - 分针旋转点.Y) / 分针大小.Height
            秒末端比 = (秒针大小.Height - 秒针旋转点.Y) / 秒针旋转点.Y
            秒针全长 = 秒针长度 + 秒针长度 * 秒末端比
            分针全长 = 秒针全长 * 分秒针长比
            时针全长 = 秒针全长 * 时秒针长比
            时针前长 = 时针全长 * 时针长比
            分针前长 = 分针全长 * 分针长比
            秒针全宽 = 秒针全长 * 秒针宽比
            分针全宽 = 分针全长 * 分针宽比
            时针全宽 = 时针全长 * 时针宽比
            主窗口.图片指针参数()
        End If
    End Sub

    ''' <summary>
    ''' Only the global changes here; the value reaches the INI as "left|top|" in FormClosed or in
    ''' 比例框_SelectedIndexChanged.
    ''' </summary>
    Private Sub 针心左边框_ValueChanged(sender As Object, e As System.EventArgs) Handles 针心左边框.ValueChanged
        针心左边 = CSng(针心左边框.Value)

    End Sub
    ''' <summary>
    ''' Same as the left offset: the global now, the file later.
    ''' </summary>
    Private Sub 针心顶边框_ValueChanged(sender As Object, e As System.EventArgs) Handles 针心顶边框.ValueChanged
        针心顶边 = CSng(针心顶边框.Value)

    End Sub
    ''' <summary>
    ''' The flag is True only while one of the four combo boxes has focus, so selection changes made
    ''' while none is focused skip their handlers' writes.
    ''' </summary>
    Private Sub 下拉框_GotFocus(sender As Object, e As System.EventArgs) Handles 比例框.GotFocus, 方案框.GotFocus, 类型框.GotFocus, 语言类型框.GotFocus
        是否手动打开 = True
    End Sub
    Private Sub 下拉框_LostFocus(sender As Object, e As System.EventArgs) Handles 比例框.LostFocus, 方案框.LostFocus, 类型框.LostFocus, 语言类型框.LostFocus
        是否手动打开 = False
    End Sub
    ''' <summary>
    ''' Copies each listed key from the skin file's 界面方案文件 section into 系统配置, then repositions and
    ''' reloads. The skin's image is expected at the same base name with .png.
    ''' </summary>
    Private Sub 方案框_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles 方案框.SelectedIndexChanged
        If 是否手动打开 = True Then
            方案文件路径 = Application.StartupPath & "\界面\32位Png格式\" & 方案框.Text & ".skn-p"
            写INI("系统配置", "界面方案", 方案框.Text & ".skn-p", 配置文件路径)
            写INI("系统配置", "模式", 读INI("界面方案文件", "模式", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "标志参数", 读INI("界面方案文件", "标志参数", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "图片路径", "\界面\32位Png格式\" & 方案框.Text & ".png", 配置文件路径)
            写INI("系统配置", "秒针长度", 读INI("界面方案文件", "秒针长度", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "针心位置", 读INI("界面方案文件", "针心位置", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "反弹效果", 读INI("界面方案文件", "反弹效果", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "阴影效果", 读INI("界面方案文件", "阴影效果", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "显示秒针", 读INI("界面方案文件", "显示秒针", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "显示时分针", 读INI("界面方案文件", "显示时分针", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "指针类型", 读INI("界面方案文件", "指针类型", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "时针颜色", 读INI("界面方案文件", "时针颜色", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "分针颜色", 读INI("界面方案文件", "分针颜色", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "秒针颜色", 读INI("界面方案文件", "秒针颜色", "", 方案文件路径), 配置文件路径)
            写INI("系统配置", "缩放比例", 读INI("界面方案文件", "缩放比例", "", 方案文件路径), 配置文件路径)
            设置主窗口位置()
            设置窗口加载配置()
            时针颜色框.Refresh()
            分针颜色框.Refresh()
            秒针颜色框.Refresh()
            是否刷新参数 = True
            主窗口.加载软件设置()
        End If
    End Sub
    Private Sub 比例框_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles 比例框.SelectedIndexChanged
        If 是否手动打开 = True Then
            ' The stored 图片路径 is relative and is appended to the startup folder.
            Dim 背景图片 As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(Application.StartupPath & 读INI("系统配置", "图片路径", "", 配置文件路径))))
            ' Converts the current values into fractions of the image size using the old 缩放比例, so
            ' they must be computed before the Select changes it. Example: width 400 at scale 1
            ' with length 160 gives 0.4; picking index 1 (0.5) yields 400 × 0.5 × 0.4 = 80.
            Dim 秒针长 As Single = CSng(秒针长度框.Value) / (背景图片.Width * 缩放比例)
            Dim 针左 As Single = CSng(针心左边框.Value) / (背景图片.Width * 缩放比例)
            Dim 针顶 As Single = CSng(针心顶边框.Value) / (背景图片.Height * 缩放比例)
            写INI("系统配置", "缩放比例", 比例框.SelectedIndex, 配置文件路径)
            ' Higher scales get a lower shadow alpha, from 234 at index 0 down to 128 at index 17.
            ' An index outside 0 to 17 keeps the old factor and alpha.
            Select Case 比例框.SelectedIndex
                Case 0
                    缩放比例 = 0.25
                    主窗口.tShadow.Alpha = 234
                Case 1
                    缩放比例 = 0.5
                    主窗口.tShadow.Alpha = 228
                Case 2
                    缩放比例 = 0.75
                    主窗口.tShadow.Alpha = 222
                Case 3
                    缩放比例 = 1
                    主窗口.tShadow.Alpha = 216
                Case 4
                    缩放比例 = 1.25
                    主窗口.tShadow.Alpha = 208
                Case 5
                    缩放比例 = 1.5
                    主窗口.tShadow.Alpha = 202
                Case 6
                    缩放比例 = 1.75
                    主窗口.tShadow.Alpha = 196
                Case 7
                    缩放比例 = 2
                    主窗口.tShadow.Alpha = 188
                Case 8
                    缩放比例 = 2.5
                    主窗口.tShadow.Alpha = 182
                Case 9
                    缩放比例 = 3
                    主窗口.tShadow.Alpha = 176
                Case 10
                    缩放比例 = 3.5
                    主窗口.tShadow.Alpha = 170
                Case 11
                    缩放比例 = 4
                    主窗口.tShadow.Alpha = 164
                Case 12
                    缩放比例 = 4.5
                    主窗口.tShadow.Alpha = 158
                Case 13
                    缩放比例 = 5
                    主窗口.tShadow.Alpha = 152
                Case 14
                    缩放比例 = 5.5
                    主窗口.tShadow.Alpha = 146
                Case 15
                    缩放比例 = 6
                    主窗口.tShadow.Alpha = 140
                Case 16
                    缩放比例 = 7
                    主窗口.tShadow.Alpha = 134
                Case 17
                    缩放比例 = 8
                    主窗口.tShadow.Alpha = 128
            End Select
            秒针长度框.Value = 背景图片.Width * 缩放比例 * 秒针长
            针心左边框.Value = 背景图片.Width * 缩放比例 * 针左
            针心顶边框.Value = 背景图片.Height * 缩放比例 * 针顶
            写INI("系统配置", "针心位置", 针心左边框.Value & "|" & 针心顶边框.Value & "|", 配置文件路径)
            写INI("系统配置", "秒针长度", 秒针长度框.Value, 配置文件路径)
            秒针长度 = CSng(秒针长度框.Value)
            针心左边 = CSng(针心左边框.Value)
            针心顶边 = CSng(针心顶边框.Value)
            设置主窗口位置()
            设置窗口加载配置()
            是否刷新参数 = True
            主窗口.加载软件设置()

        End If

    End Sub
    ''' <summary>
    ''' Copies the image paths, sizes and centre positions for the three hands and their shadows
    ''' from the chosen pointer scheme's 指针方案文件 section into 系统配置.
    ''' </summary>
    Private Sub 类型框_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles 类型框.SelectedIndexChanged
        If 是否手动打开 = True Then
            指针方案文件路径 = Application.StartupPath & "\界面\指针\" & 类型框.Text & ".skn-p"
            写INI("系统配置", "指针类型", 类型框.SelectedIndex, 配置文件路径)
            写INI("系统配置", "时针图片路径", 读INI("指针方案文件", "时针图片路径", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "分针图片路径", 读INI("指针方案文件", "分针图片路径", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "秒针图片路径", 读INI("指针方案文件", "秒针图片路径", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "时针阴影图片路径", 读INI("指针方案文件", "时针阴影图片路径", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "分针阴影图片路径", 读INI("指针方案文件", "分针阴影图片路径", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "秒针阴影图片路径", 读INI("指针方案文件", "秒针阴影图片路径", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "时针大小", 读INI("指针方案文件", "时针大小", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "分针大小", 读INI("指针方案文件", "分针大小", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "秒针大小", 读INI("指针方案文件", "秒针大小", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "时针中心位置", 读INI("指针方案文件", "时针中心位置", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "分针中心位置", 读INI("指针方案文件", "分针中心位置", "", 指针方案文件路径), 配置文件路径)
            写INI("系统配置", "秒针中心位置", 读INI("指针方案文件", "秒针中心位置", "", 指针方案文件路径), 配置文件路径)
            ' Colour boxes are usable only for the first two pointer types. Higher indexes use the
            ' bitmap hands that 秒针长度框_ValueChanged reloads.
            If 类型框.SelectedIndex < 2 Then
                秒针颜色框.Enabled = True
                分针颜色框.Enabled = True
                时针颜色框.Enabled = True
            Else
                秒针颜色框.Enabled = False
                分针颜色框.Enabled = False
                时针颜色框.Enabled = False
            End If
            主窗口.加载软件设置()

        End If

    End Sub
    ''' <summary>
    ''' Stores only the index; 语言标签_Click reads the live selection directly.
    ''' </summary>
    Private Sub 语言类型框_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles 语言类型框.SelectedIndexChanged
        If 是否手动打开 = True Then
            写INI("系统配置", "语言类型", 语言类型框.SelectedIndex, 配置文件路径)
        End If
    End Sub
    
    ''' <summary>
    ''' Fills the label's top-left 54×16 area with 25% opaque grey while the pointer is over it.
    ''' </summary>
    Private Sub 语言标签_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles 语言标签.Paint
        Dim g As Graphics = e.Graphics
        If 语言标签是否绘制 = True Then '绘制的时候为整个控件画上一个半透明的灰色背景
            Dim b As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.FromArgb(64, 128, 128, 128))
            g.FillRectangle(b, 0, 0, 54, 16)
        End If
    End Sub
    ''' <summary>
    ''' Same hover highlight as 语言标签_Paint.
    ''' </summary>
    Private Sub 锁屏标签_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles 锁屏标签.Paint
        Dim g As Graphics = e.Graphics
        If 锁屏标签是否绘制 = True Then '绘制的时候为整个控件画上一个半透明的灰色背景
            Dim b As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.FromArgb(64, 128, 128, 128))
            g.FillRectangle(b, 0, 0, 54, 16)
        End If
    End Sub
    Private Sub 标签_MouseEnter(sender As Object, e As System.EventArgs) Handles 语言标签.MouseEnter, 锁屏标签.MouseEnter
        ' The two labels are told apart by TabIndex (170 lock, 186 language) through a late-bound
        ' call on sender, so changing either TabIndex breaks the hover effect.
        Select Case sender.tabindex
            Case 170
                锁屏标签.Font = New Font("微软雅黑", 9, FontStyle.Underline)
                锁屏标签是否绘制 = True
                锁屏标签.Refresh()
            Case 186
                语言标签.Font = New Font("微软雅黑", 9, FontStyle.Underline)
                语言标签是否绘制 = True
                语言标签.Refresh()
        End Select
    End Sub
    Private Sub 标签_MouseLeave(sender As Object, e As System.EventArgs) Handles 语言标签.MouseLeave, 锁屏标签.MouseLeave
        ' Mirrors MouseEnter: regular font and no highlight.
        Select Case sender.tabindex
            Case 170
                锁屏标签.Font = New Font("微软雅黑", 9, FontStyle.Regular)
                锁屏标签是否绘制 = False
                锁屏标签.Refresh()
            Case 186
                语言标签.Font = New Font("微软雅黑", 9, FontStyle.Regular)
                语言标签是否绘制 = False
                语言标签.Refresh()
        End Select
    End Sub
    ''' <summary>
    ''' Opens the lock settings modally, so this form waits until it closes.
    ''' </summary>
    Private Sub 锁屏标签_Click(sender As Object, e As System.EventArgs) Handles 锁屏标签.Click
        锁屏设置窗口.ShowDialog()
    End Sub
    ''' <summary>
    ''' Previews the time announcement in the selected language. DoEvents then lets queued window
    ''' messages run.
    ''' </summary>
    Private Sub 语言标签_Click(sender As Object, e As System.EventArgs) Handles 语言标签.Click
        语音报时(语言类型框.SelectedIndex, False, 晨起天亮, 晚上天黑)
        Application.DoEvents()
    End Sub
    Private Sub 指针属性标签_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown, Label2.MouseDown, Label3.MouseDown
        是否开始 = True
    End Sub
    ''' <summary>
    ''' Each move event steps the second-hand length by 1 in the direction of horizontal motion,
    ''' whatever the distance, within 0 to 5000. The resulting ValueChanged updates the hand.
    ''' </summary>
    Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        Dim curLoc As Point
        Dim xDiff As Integer
        Dim yDiff As Integer

        Try
            If 是否开始 = True Then
                curLoc = e.Location
                ' The first move after the marker is empty only records the point and changes
                ' nothing.
                If lastMousePosition.IsEmpty Then
                    lastMousePosition = curLoc
                    Exit Sub
                End If
                xDiff = curLoc.X - lastMousePosition.X
                yDiff = curLoc.Y - lastMousePosition.Y
                If xDiff > 0 Then
                    If Math.Floor(秒针长度框.Value) < 5000 Then
                        秒针长度框.Value += 1
                    End If
                ElseIf xDiff < 0 Then
                    If Math.Floor(秒针长度框.Value) > 0 Then
                        秒针长度框.Value -= 1
                    End If
                End If
                lastMousePosition = curLoc
            End If
        Catch ex As Exception
            ' Any exception, such as one from setting Value, ends this move event and leaves the
            ' value unchanged.
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same stepping as Label1_MouseMove, applied to the hand-centre left offset.
    ''' </summary>
    Private Sub Label2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        Dim curLoc As Point
        Dim xDiff As Integer
        Dim yDiff As Integer

        Try
            If 是否开始 = True Then
                curLoc = e.Location
                ' Shares lastMousePosition with the other two labels, and e.Location is relative
                ' to the label being moved over.
                If lastMousePosition.IsEmpty Then
                    lastMousePosition = curLoc
                    Exit Sub
                End If
                xDiff = curLoc.X - lastMousePosition.X
                yDiff = curLoc.Y - lastMousePosition.Y
                If xDiff > 0 Then
                    If Math.Floor(针心左边框.Value) < 5000 Then
                        针心左边框.Value += 1
                    End If
                ElseIf xDiff < 0 Then
                    If Math.Floor(针心左边框.Value) > 0 Then
                        针心左边框.Value -= 1
                    End If
                End If
                lastMousePosition = curLoc
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same stepping as Label1_MouseMove, applied to the hand-centre top offset. Only horizontal
    ''' motion counts.
    ''' </summary>
    Private Sub Label3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        Dim curLoc As Point
        Dim xDiff As Integer
        Dim yDiff As Integer

        Try
            If 是否开始 = True Then
                curLoc = e.Location
                If lastMousePosition.IsEmpty Then
                    lastMousePosition = curLoc
                    Exit Sub
                End If
                xDiff = curLoc.X - lastMousePosition.X
                yDiff = curLoc.Y - lastMousePosition.Y
                If xDiff > 0 Then
                    If Math.Floor(针心顶边框.Value) < 5000 Then
                        针心顶边框.Value += 1
                    End If
                ElseIf xDiff < 0 Then
                    If Math.Floor(针心顶边框.Value) > 0 Then
                        针心顶边框.Value -= 1
                    End If
                End If
                lastMousePosition = curLoc
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Ends the drag for all three labels but leaves lastMousePosition as it was.
    ''' </summary>
    Private Sub 指针属性标签_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseUp, Label2.MouseUp, Label1.MouseUp
        是否开始 = False
    End Sub
End Class
