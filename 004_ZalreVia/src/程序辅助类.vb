Imports System.IO
Imports System.Text

''' <summary>
''' 主程序的辅助过程：首次运行时生成配置、节日、备忘和定时文件及默认时钟样式，
''' 摆放主窗口，把设置装入软件设置窗口，以及弹出提醒窗口。
''' </summary>
Public Module 程序辅助类

    ''' <summary>内置时钟样式的名称：界面\32位Png格式\ 下的图片和方案文件都用它命名。</summary>
    Private Const 默认方案名 As String = "水晶球_蓝"

    ''' <summary>方案文件 [界面方案文件] 节中的键，选用方案时逐个抄进 [系统配置]（同 方案框_SelectedIndexChanged）。</summary>
    Private ReadOnly 方案键() As String = {"模式", "标志参数", "秒针长度", "针心位置", "反弹效果", "阴影效果", "显示秒针", "显示时分针", "指针类型", "时针颜色", "分针颜色", "秒针颜色", "缩放比例"}

#Region "首次运行生成的文件"

    ''' <summary>
    ''' 生成 数据\配置.ini：[系统配置] 中程序读取的每个键都写上可用的初值，
    ''' 最后生成内置时钟样式，并把样式的各键写入配置。
    ''' </summary>
    Public Sub 生成配置文件()
        ' CreateDirectory also builds missing parents and does nothing when the folder exists, so
        ' every 写INI below has a folder to write into.
        Directory.CreateDirectory(Path.GetDirectoryName(配置文件路径))
        ' 窗口位置 uses integer division: a 1920 by 1080 screen gives "960|270|". 天气地址信息 starts at
        ' indexes 0|0|0, and its address up to the last "/" is the prefix the weather dialog
        ' reuses.
        Dim 配置 As String = 配置文件路径
        写INI("系统配置", "时钟层次", "0|自动置顶|", 配置)
        写INI("系统配置", "是否可视", "1", 配置)
        写INI("系统配置", "透明度", "不透明", 配置)
        写INI("系统配置", "窗口位置", CStr(屏幕宽度 \ 2) & "|" & CStr(屏幕高度 \ 4) & "|", 配置)
        写INI("系统配置", "日出位置", "0|0|", 配置)
        写INI("系统配置", "锁屏热键", "0|0|无|", 配置)
        写INI("系统配置", "锁屏设置", "电脑已锁定，请输入密码解锁|" & 密法.加密("", "888") & "||0|3|50|10|", 配置)
        写INI("系统配置", "语言类型", "0", 配置)
        写INI("系统配置", "整点提醒", "1", 配置)
        写INI("系统配置", "秒针音效", "0", 配置)
        写INI("系统配置", "秒针转动效果", "0", 配置)
        ' Each of the three hands gets four empty keys, such as 时针图片路径. The style call comes last
        ' because it adds 界面方案, 图片路径 and the scheme keys to this same file.
        For Each 指针 As String In {"时针", "分针", "秒针"}
            写INI("系统配置", 指针 & "图片路径", "", 配置)
            写INI("系统配置", 指针 & "阴影图片路径", "", 配置)
            写INI("系统配置", 指针 & "大小", "", 配置)
            写INI("系统配置", 指针 & "中心位置", "", 配置)
        Next
        写INI("系统配置", "窗口文字颜色", 颜色转颜色值(Color.Black), 配置)
        写INI("系统配置", "窗口背景图片", "", 配置)
        ' 工作日、农历、公历节日、节气、背景年月、周末 六种颜色
        写INI("系统配置", "日历颜色", 颜色转颜色值(Color.Black) & "|" & 颜色转颜色值(Color.DimGray) & "|" & 颜色转颜色值(Color.Red) & "|" &
              颜色转颜色值(Color.ForestGreen) & "|" & 颜色转颜色值(Color.SteelBlue) & "|" & 颜色转颜色值(Color.Crimson) & "|", 配置)
        写INI("系统配置", "显示数据", "1|1|1|1|1|1|", 配置)
        写INI("系统配置", "天气地址信息", "直辖市|北京|城区|0|0|0|http://127.0.0.1:18080/weather1d/101010100.shtml|", 配置)
        写INI("系统配置", "现在天气实况", "|||||", 配置)
        写INI("系统配置", "最近三日天气", "|||||||||||||||", 配置)
        写INI("系统配置", "时钟显示方式", "0", 配置)
        创建时钟默认样式图片及方案文件()
    End Sub

    ''' <summary>写出内置的自定义节日文件（GB2312，公历、星期、农历三段）。</summary>
    Public Sub 创建节日文件()
        Directory.CreateDirectory(Path.GetDirectoryName(节日文件路径))
        ' The bytes are written unchanged and replace any existing file. 初始化节日 later reads the
        ' file as GB2312 and splits it at its marker lines.
        File.WriteAllBytes(节日文件路径, My.Resources.Resource1.自定义节日)
    End Sub

    ''' <summary>建立空的日程备忘文件。</summary>
    Public Sub 创建备忘文件()
        Directory.CreateDirectory(Path.GetDirectoryName(备忘文件路径))
        ' WriteAllText creates the file, or truncates it to empty when it already exists.
        File.WriteAllText(备忘文件路径, "", Encoding.GetEncoding("gb2312"))
    End Sub

    ''' <summary>建立空的定时设置文件。</summary>
    Public Sub 创建定时文件()
        Directory.CreateDirectory(Path.GetDirectoryName(定时文件路径))
        File.WriteAllText(定时文件路径, "", Encoding.GetEncoding("gb2312"))
    End Sub

    ''' <summary>
    ''' 把内置面板图片写到 界面\32位Png格式\，按图片大小生成它的 .skn-p 方案（100% 比例，
    ''' 针心在图片中央），再像选用方案一样把图片路径、界面方案和方案各键写入配置。
    ''' </summary>
    Public Sub 创建时钟默认样式图片及方案文件()
        Dim 目录 As String = Application.StartupPath & "\界面\32位Png格式"
        Directory.CreateDirectory(目录)
        ' The same bytes feed the file and an in-memory Bitmap, which Using disposes as soon as
        ' its size is read.
        Dim 图片() As Byte = My.Resources.Resource1.水晶球_蓝1
        File.WriteAllBytes(目录 & "\" & 默认方案名 & ".png", 图片)
        Dim 宽, 高 As Integer
        Using 面板 As New Bitmap(New MemoryStream(图片))
            宽 = 面板.Width : 高 = 面板.Height
        End Using
        ' For a 200 by 200 image: 标志参数 "100|60|100|140|60|100|140|100|100|170|", 秒针长度 80 and 针心位置
        ' "100|100|". At width 201, 针心位置 keeps 100.5, while CInt rounds 100.5 to 100 (round half
        ' to even).
        Dim 方案 As String = 目录 & "\" & 默认方案名 & ".skn-p"
        写INI("界面方案文件", "模式", "1", 方案)
        写INI("界面方案文件", "标志参数", CInt(宽 / 2) & "|" & CInt(高 * 0.3) & "|" & CInt(宽 / 2) & "|" & CInt(高 * 0.7) & "|" &
              CInt(宽 * 0.3) & "|" & CInt(高 / 2) & "|" & CInt(宽 * 0.7) & "|" & CInt(高 / 2) & "|" & CInt(宽 / 2) & "|" & CInt(高 * 0.85) & "|", 方案)
        写INI("界面方案文件", "秒针长度", CStr(Math.Round(Math.Min(宽, 高) * 0.4, 1)), 方案)
        写INI("界面方案文件", "针心位置", CStr(宽 / 2) & "|" & CStr(高 / 2) & "|", 方案)
        写INI("界面方案文件", "反弹效果", "1", 方案)
        写INI("界面方案文件", "阴影效果", "1", 方案)
        写INI("界面方案文件", "显示秒针", "1", 方案)
        写INI("界面方案文件", "显示时分针", "1", 方案)
        写INI("界面方案文件", "指针类型", "1", 方案)
        写INI("界面方案文件", "时针颜色", 颜色转颜色值(Color.FromArgb(20, 50, 110)), 方案)
        写INI("界面方案文件", "分针颜色", 颜色转颜色值(Color.FromArgb(20, 50, 110)), 方案)
        写INI("界面方案文件", "秒针颜色", 颜色转颜色值(Color.Red), 方案)
        写INI("界面方案文件", "缩放比例", "3", 方案)

        写INI("系统配置", "界面方案", 默认方案名 & ".skn-p", 配置文件路径)
        写INI("系统配置", "图片路径", "\界面\32位Png格式\" & 默认方案名 & ".png", 配置文件路径)
        ' Every key written above appears in 方案键. Each is read back from the scheme file and
        ' copied, so the config matches the scheme.
        For Each 键 As String In 方案键
            写INI("系统配置", 键, 读INI("界面方案文件", 键, "", 方案), 配置文件路径)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' 把主窗口放到配置中“窗口位置”（X|Y|）所记的地方，限制在屏幕之内，
    ''' 并记下这个位置作为抖动后回归的原位。
    ''' </summary>
    Public Sub 设置主窗口位置()
        ' A missing key yields "", on which CInt throws. Example: "2000|50|" on a 1920-wide screen
        ' with a 300-wide window gives x 1620.
        Dim 位置 As String = 读INI("系统配置", "窗口位置", "", 配置文件路径)
        Dim x As Integer = CInt(Split(位置, "|")(0))
        Dim y As Integer = CInt(Split(位置, "|")(1))
        If x > 屏幕宽度 - 主窗口.Width Then x = 屏幕宽度 - 主窗口.Width
        If y > 屏幕高度 - 主窗口.Height Then y = 屏幕高度 - 主窗口.Height
        If x < 0 Then x = 0
        If y < 0 Then y = 0
        主窗口.Location = New Point(x, y)
        ' OldLocation is taken after clamping, so the return point is the clamped position.
        OldLocation = 主窗口.Location
    End Sub

    ''' <summary>
    ''' 用配置和界面文件夹填好软件设置窗口：方案框列出 界面\32位Png格式\*.skn-p，类型框在
    ''' 线形、剑形之后列出 界面\指针\*.skn-p，其余下拉框、复选框、单选框、颜色框和数值框取配置中的值。
    ''' 填写期间关掉“是否手动打开”，免得下拉框的改变事件把值又写回配置。
    ''' </summary>
    Public Sub 设置窗口加载配置()
        Dim 手动 As Boolean = 是否手动打开
        是否手动打开 = False
        With 软件设置窗口
            .方案框.Items.Clear()
            For Each 文件 As String In 排序的方案文件(Application.StartupPath & "\界面\32位Png格式")
                .方案框.Items.Add(Path.GetFileNameWithoutExtension(文件))
            Next
            ' IndexOf gives -1 when the saved scheme has no file here, and SelectedIndex -1 leaves
            ' the box empty.
            .方案框.SelectedIndex = .方案框.Items.IndexOf(Path.GetFileNameWithoutExtension(读INI("系统配置", "界面方案", "", 配置文件路径)))

            .类型框.Items.Clear()
            .类型框.Items.Add("线形")
            .类型框.Items.Add("剑形")
            ' The two fixed entries take indexes 0 and 1, so the sorted file at position k is
            ' index k + 2. Only 0 and 1 enable the colour boxes.
            For Each 文件 As String In 排序的方案文件(Application.StartupPath & "\界面\指针")
                .类型框.Items.Add(Path.GetFileNameWithoutExtension(文件))
            Next
            ' Val reads a non-numeric value as 0. An index past the list leaves no selection.
            Dim 类型 As Integer = CInt(Val(读INI("系统配置", "指针类型", "0", 配置文件路径)))
            If 类型 < .类型框.Items.Count Then .类型框.SelectedIndex = 类型
            .时针颜色框.Enabled = 类型 < 2
            .分针颜色框.Enabled = 类型 < 2
            .秒针颜色框.Enabled = 类型 < 2

            ' These indexes are not checked; a value outside the items makes the setter throw.
            .比例框.SelectedIndex = CInt(Val(读INI("系统配置", "缩放比例", "3", 配置文件路径)))
            .语言类型框.SelectedIndex = CInt(Val(读INI("系统配置", "语言类型", "0", 配置文件路径)))

            .反弹.Checked = 读INI("系统配置", "反弹效果", "", 配置文件路径) = "1"
            .阴影.Checked = 读INI("系统配置", "阴影效果", "", 配置文件路径) = "1"
            .秒针.Checked = 读INI("系统配置", "显示秒针", "", 配置文件路径) = "1"
            .时分针.Checked = 读INI("系统配置", "显示时分针", "", 配置文件路径) = "1"
            .音效.Checked = 读INI("系统配置", "秒针音效", "", 配置文件路径) = "1"
            ' OpenSubKey returns Nothing when the key is absent, so the box shows whether the
            ' desktop background menu entry exists.
            Using 桌面菜单 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Directory\Background\shell\打开京鼎电脑石英钟")
                .右键菜单.Checked = 桌面菜单 IsNot Nothing
            End Using

            ' Any value other than "1" or "2", a missing key included, selects quartz. 反弹 is
            ' enabled only for quartz.
            Select Case 读INI("系统配置", "秒针转动效果", "0", 配置文件路径)
                Case "1" : .机械效果单选框.Checked = True
                Case "2" : .半自动效果单选框.Checked = True
                Case Else : .石英效果单选框.Checked = True
            End Select
            .反弹.Enabled = .石英效果单选框.Checked

            .时针颜色框.颜色 = 颜色值转颜色(读INI("系统配置", "时针颜色", "", 配置文件路径))
            .分针颜色框.颜色 = 颜色值转颜色(读INI("系统配置", "分针颜色", "", 配置文件路径))
            .秒针颜色框.颜色 = 颜色值转颜色(读INI("系统配置", "秒针颜色", "", 配置文件路径))
            .圆形时钟.时针色 = .时针颜色框.颜色
            .圆形时钟.分针色 = .分针颜色框.颜色
            .圆形时钟.秒针色 = .秒针颜色框.颜色

            .秒针长度框.Value = CDec(Val(读INI("系统配置", "秒针长度", "0", 配置文件路径)))
            Dim 针心 As String = 读INI("系统配置", "针心位置", "0|0|", 配置文件路径)
            ' Val takes the numeric prefix of each field, so "100.5|100|" gives 100.5 and 100. A
            ' value outside a box's range makes the Value setter throw.
            .针心左边框.Value = CDec(Val(Split(针心, "|")(0)))
            .针心顶边框.Value = CDec(Val(Split(针心, "|")(1)))
        End With
        是否手动打开 = 手动
    End Sub

    ''' <summary>文件夹中的 *.skn-p 文件，按名称排序（下拉框的序号就是配置中保存的序号）；文件夹不存在时为空。</summary>
    Private Function 排序的方案文件(目录 As String) As String()
        If Not Directory.Exists(目录) Then Return New String() {}
        Dim 文件() As String = Directory.GetFiles(目录, "*.skn-p")
        ' Ordinal sorting gives each name a stable index that does not depend on culture.
        Array.Sort(文件, StringComparer.Ordinal)
        Return 文件
    End Function

    ''' <summary>
    ''' 弹出提醒：出现方式 8（定时任务的提示）用 提醒窗口，自右下角升起；其余（日程备忘）用
    ''' 日程备忘提醒窗口，自右侧滑入。两者都在 显示秒数 秒后自行关闭。
    ''' </summary>
    Public Sub 提醒(提示语 As String, 显示秒数 As Integer, 出现方式 As Integer)
        ' Both windows are shown modeless and no reference is kept here, so the caller continues
        ' at once.
        If 出现方式 = 8 Then
            Dim 窗口 As New 提醒窗口
            窗口.提示语 = 提示语
            窗口.时间 = 显示秒数
            窗口.出现方式 = 出现方式
            窗口.Show()
        Else
            Dim 窗口 As New 日程备忘提醒窗口
            窗口.提示语 = 提示语
            窗口.时间 = 显示秒数
            窗口.出现方式 = 出现方式
            窗口.Show()
        End If
    End Sub

End Module
