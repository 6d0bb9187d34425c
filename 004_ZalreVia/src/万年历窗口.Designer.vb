Partial Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(万年历窗口))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.号数标签 = New System.Windows.Forms.Label()
        Me.农历标签 = New System.Windows.Forms.Label()
        Me.属相标签 = New System.Windows.Forms.Label()
        Me.年份框 = New System.Windows.Forms.ComboBox()
        Me.月份框 = New System.Windows.Forms.ComboBox()
        Me.上一月按钮 = New System.Windows.Forms.Button()
        Me.下一月按钮 = New System.Windows.Forms.Button()
        Me.上一年按钮 = New System.Windows.Forms.Button()
        Me.下一年按钮 = New System.Windows.Forms.Button()
        Me.今天按钮 = New System.Windows.Forms.Button()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Label()
        Me.节日标签 = New System.Windows.Forms.Label()
        Me.时辰框 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.星期标签 = New System.Windows.Forms.Label()
        Me.时辰提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.回历标签 = New System.Windows.Forms.Label()
        Me.儒略日标签 = New System.Windows.Forms.Label()
        Me.中元标签 = New System.Windows.Forms.Label()
        Me.放大镜标签 = New System.Windows.Forms.Label()
        Me.切换标签 = New System.Windows.Forms.Label()
        Me.年历切换按钮 = New System.Windows.Forms.Button()
        Me.属相年标签 = New System.Windows.Forms.Label()
        Me.城市标签 = New System.Windows.Forms.Label()
        Me.十二建标签 = New System.Windows.Forms.Label()
        Me.年号标签 = New System.Windows.Forms.Label()
        Me.时辰框2 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.市县框 = New System.Windows.Forms.ComboBox()
        Me.省份框 = New System.Windows.Forms.ComboBox()
        Me.日月升降标签 = New System.Windows.Forms.Label()
        Me.月份框2 = New System.Windows.Forms.ComboBox()
        Me.年份框2 = New System.Windows.Forms.ComboBox()
        Me.日月信息标签 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.编号框 = New System.Windows.Forms.ComboBox()
        Me.闰年标签 = New System.Windows.Forms.Label()
        Me.真平太阳时标签 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.纬度坐标标签 = New System.Windows.Forms.Label()
        Me.经度坐标标签 = New System.Windows.Forms.Label()
        Me.后天天气标签 = New System.Windows.Forms.Label()
        Me.明天天气标签 = New System.Windows.Forms.Label()
        Me.今天天气标签 = New System.Windows.Forms.Label()
        Me.风力标签 = New System.Windows.Forms.Label()
        Me.实时温度标签 = New System.Windows.Forms.Label()
        Me.年 = New Clock.数字框()
        Me.月 = New Clock.数字框()
        Me.关闭按钮 = New Clock.关闭按钮()
        Me.设置按钮 = New Clock.设置按钮()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(94, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 21)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "公元"
        '
        '号数标签
        '
        Me.号数标签.AutoSize = True
        Me.号数标签.BackColor = System.Drawing.Color.Transparent
        Me.号数标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.号数标签.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.号数标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.号数标签.Location = New System.Drawing.Point(329, 19)
        Me.号数标签.Name = "号数标签"
        Me.号数标签.Size = New System.Drawing.Size(44, 21)
        Me.号数标签.TabIndex = 0
        Me.号数标签.Text = "30日"
        '
        '农历标签
        '
        Me.农历标签.AutoSize = True
        Me.农历标签.BackColor = System.Drawing.Color.Transparent
        Me.农历标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.农历标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.农历标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.农历标签.Location = New System.Drawing.Point(585, 222)
        Me.农历标签.Name = "农历标签"
        Me.农历标签.Size = New System.Drawing.Size(37, 20)
        Me.农历标签.TabIndex = 9
        Me.农历标签.Text = "农历"
        '
        '属相标签
        '
        Me.属相标签.AutoSize = True
        Me.属相标签.BackColor = System.Drawing.Color.Transparent
        Me.属相标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.属相标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.属相标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.属相标签.Location = New System.Drawing.Point(584, 193)
        Me.属相标签.Name = "属相标签"
        Me.属相标签.Size = New System.Drawing.Size(223, 20)
        Me.属相标签.TabIndex = 10
        Me.属相标签.Text = "乙亥(猪)年  乙亥(猪)月  壬申(猴)日"
        Me.时辰提示控件.SetToolTip(Me.属相标签, "农历算法（2017年国家标准规定农历正月初一换年）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        '年份框
        '
        Me.年份框.Cursor = System.Windows.Forms.Cursors.Default
        Me.年份框.DropDownHeight = 410
        Me.年份框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.年份框.DropDownWidth = 77
        Me.年份框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.年份框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.年份框.FormattingEnabled = True
        Me.年份框.IntegralHeight = False
        Me.年份框.Items.AddRange(New Object() {"1900", "1901", "1902", "1903", "1904", "1905", "1906", "1907", "1908", "1909", "1910", "1911", "1912", "1913", "1914", "1915", "1916", "1917", "1918", "1919", "1920", "1921", "1922", "1923", "1924", "1925", "1926", "1927", "1928", "1929", "1930", "1931", "1932", "1933", "1934", "1935", "1936", "1937", "1938", "1939", "1940", "1941", "1942", "1943", "1944", "1945", "1946", "1947", "1948", "1949", "1950", "1951", "1952", "1953", "1954", "1955", "1956", "1957", "1958", "1959", "1960", "1961", "1962", "1963", "1964", "1965", "1966", "1967", "1968", "1969", "1970", "1971", "1972", "1973", "1974", "1975", "1976", "1977", "1978", "1979", "1980", "1981", "1982", "1983", "1984", "1985", "1986", "1987", "1988", "1989", "1990", "1991", "1992", "1993", "1994", "1995", "1996", "1997", "1998", "1999", "2000", "2001", "2002", "2003", "2004", "2005", "2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016", "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027", "2028", "2029", "2030", "2031", "2032", "2033", "2034", "2035", "2036", "2037", "2038", "2039", "2040", "2041", "2042", "2043", "2044", "2045", "2046", "2047", "2048", "2049", "2050", "2051", "2052", "2053", "2054", "2055", "2056", "2057", "2058", "2059", "2060", "2061", "2062", "2063", "2064", "2065", "2066", "2067", "2068", "2069", "2070", "2071", "2072", "2073", "2074", "2075", "2076", "2077", "2078", "2079", "2080", "2081", "2082", "2083", "2084", "2085", "2086", "2087", "2088", "2089", "2090", "2091", "2092", "2093", "2094", "2095", "2096", "2097", "2098", "2099"})
        Me.年份框.Location = New System.Drawing.Point(137, 17)
        Me.年份框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.年份框.Name = "年份框"
        Me.年份框.Size = New System.Drawing.Size(17, 25)
        Me.年份框.TabIndex = 13
        '
        '月份框
        '
        Me.月份框.Cursor = System.Windows.Forms.Cursors.Default
        Me.月份框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.月份框.DropDownWidth = 62
        Me.月份框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.月份框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.月份框.FormattingEnabled = True
        Me.月份框.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.月份框.Location = New System.Drawing.Point(242, 17)
        Me.月份框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.月份框.Name = "月份框"
        Me.月份框.Size = New System.Drawing.Size(17, 25)
        Me.月份框.TabIndex = 14
        '
        '上一月按钮
        '
        Me.上一月按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.上一月按钮.ForeColor = System.Drawing.Color.Blue
        Me.上一月按钮.Location = New System.Drawing.Point(188, 504)
        Me.上一月按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.上一月按钮.Name = "上一月按钮"
        Me.上一月按钮.Size = New System.Drawing.Size(54, 27)
        Me.上一月按钮.TabIndex = 2
        Me.上一月按钮.Text = "上一月"
        Me.时辰提示控件.SetToolTip(Me.上一月按钮, "快捷键 上一月 Up键" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          上一天 ← 键")
        Me.上一月按钮.UseVisualStyleBackColor = True
        '
        '下一月按钮
        '
        Me.下一月按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.下一月按钮.ForeColor = System.Drawing.Color.Blue
        Me.下一月按钮.Location = New System.Drawing.Point(348, 504)
        Me.下一月按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下一月按钮.Name = "下一月按钮"
        Me.下一月按钮.Size = New System.Drawing.Size(54, 27)
        Me.下一月按钮.TabIndex = 4
        Me.下一月按钮.Text = "下一月"
        Me.时辰提示控件.SetToolTip(Me.下一月按钮, "快捷键 下一月 Down键" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          下一天 → 键")
        Me.下一月按钮.UseVisualStyleBackColor = True
        '
        '上一年按钮
        '
        Me.上一年按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.上一年按钮.ForeColor = System.Drawing.Color.Blue
        Me.上一年按钮.Location = New System.Drawing.Point(108, 504)
        Me.上一年按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.上一年按钮.Name = "上一年按钮"
        Me.上一年按钮.Size = New System.Drawing.Size(54, 27)
        Me.上一年按钮.TabIndex = 1
        Me.上一年按钮.Text = "上一年"
        Me.时辰提示控件.SetToolTip(Me.上一年按钮, "快捷键 上一年－键" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          上一周 ↑ 键")
        Me.上一年按钮.UseVisualStyleBackColor = True
        '
        '下一年按钮
        '
        Me.下一年按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.下一年按钮.ForeColor = System.Drawing.Color.Blue
        Me.下一年按钮.Location = New System.Drawing.Point(428, 504)
        Me.下一年按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下一年按钮.Name = "下一年按钮"
        Me.下一年按钮.Size = New System.Drawing.Size(54, 27)
        Me.下一年按钮.TabIndex = 5
        Me.下一年按钮.Text = "下一年"
        Me.时辰提示控件.SetToolTip(Me.下一年按钮, "快捷键 下一年 ＋键" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          下一周 ↓ 键")
        Me.下一年按钮.UseVisualStyleBackColor = True
        '
        '今天按钮
        '
        Me.今天按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.今天按钮.ForeColor = System.Drawing.Color.Blue
        Me.今天按钮.Location = New System.Drawing.Point(268, 504)
        Me.今天按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.今天按钮.Name = "今天按钮"
        Me.今天按钮.Size = New System.Drawing.Size(54, 27)
        Me.今天按钮.TabIndex = 0
        Me.今天按钮.Text = "今 天"
        Me.时辰提示控件.SetToolTip(Me.今天按钮, "快捷键 Home键")
        Me.今天按钮.UseVisualStyleBackColor = True
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 5000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel2.Location = New System.Drawing.Point(14, 105)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(561, 391)
        Me.Panel2.TabIndex = 15
        '
        '节日标签
        '
        Me.节日标签.AutoSize = True
        Me.节日标签.BackColor = System.Drawing.Color.Transparent
        Me.节日标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.节日标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.节日标签.ForeColor = System.Drawing.Color.Goldenrod
        Me.节日标签.Location = New System.Drawing.Point(94, 76)
        Me.节日标签.Name = "节日标签"
        Me.节日标签.Size = New System.Drawing.Size(51, 20)
        Me.节日标签.TabIndex = 16
        Me.节日标签.Text = "国庆节"
        '
        '时辰框
        '
        Me.时辰框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.时辰框.DropDownWidth = 136
        Me.时辰框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时辰框.FormattingEnabled = True
        Me.时辰框.Location = New System.Drawing.Point(440, 76)
        Me.时辰框.Name = "时辰框"
        Me.时辰框.Size = New System.Drawing.Size(25, 25)
        Me.时辰框.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label6.Location = New System.Drawing.Point(428, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 25)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "   起时 :  丙子(鼠)时"
        Me.时辰提示控件.SetToolTip(Me.Label6, "时辰是从前一天晚上 23:00 算起" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "即当前所选日期的前一天晚上 " & _
        "23:00 起")
        '
        '星期标签
        '
        Me.星期标签.AutoSize = True
        Me.星期标签.BackColor = System.Drawing.Color.Transparent
        Me.星期标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.星期标签.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.星期标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.星期标签.Location = New System.Drawing.Point(385, 19)
        Me.星期标签.Name = "星期标签"
        Me.星期标签.Size = New System.Drawing.Size(58, 21)
        Me.星期标签.TabIndex = 20
        Me.星期标签.Text = "星期日"
        '
        '时辰提示控件
        '
        Me.时辰提示控件.AutomaticDelay = 50
        Me.时辰提示控件.AutoPopDelay = 8000
        Me.时辰提示控件.InitialDelay = 50
        Me.时辰提示控件.ReshowDelay = 10
        Me.时辰提示控件.ShowAlways = True
        '
        '回历标签
        '
        Me.回历标签.AutoSize = True
        Me.回历标签.BackColor = System.Drawing.Color.Transparent
        Me.回历标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.回历标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.回历标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.回历标签.Location = New System.Drawing.Point(585, 251)
        Me.回历标签.Name = "回历标签"
        Me.回历标签.Size = New System.Drawing.Size(37, 20)
        Me.回历标签.TabIndex = 37
        Me.回历标签.Text = "回历"
        Me.时辰提示控件.SetToolTip(Me.回历标签, "回历：伊斯兰教历法，又称""希吉来历""，在我国也叫""回回历""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "以阿拉伯太阳年岁首（即公元622年7月16日" & _
        "）为希吉来历元年元旦")
        '
        '儒略日标签
        '
        Me.儒略日标签.AutoSize = True
        Me.儒略日标签.BackColor = System.Drawing.Color.Transparent
        Me.儒略日标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.儒略日标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.儒略日标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.儒略日标签.Location = New System.Drawing.Point(585, 280)
        Me.儒略日标签.Name = "儒略日标签"
        Me.儒略日标签.Size = New System.Drawing.Size(65, 20)
        Me.儒略日标签.TabIndex = 47
        Me.儒略日标签.Text = "儒略日数"
        Me.时辰提示控件.SetToolTip(Me.儒略日标签, "儒略日是一种不记年月，只记日的历法，是一个独立的连续不间断的记日时长" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "起点订在公元前4713年（天文" & _
        "学上记为公元前4712年）1月1日格林威治时间平午（世界时12:00）")
        '
        '中元标签
        '
        Me.中元标签.AutoSize = True
        Me.中元标签.BackColor = System.Drawing.Color.Transparent
        Me.中元标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.中元标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.中元标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.中元标签.Location = New System.Drawing.Point(724, 222)
        Me.中元标签.Name = "中元标签"
        Me.中元标签.Size = New System.Drawing.Size(37, 20)
        Me.中元标签.TabIndex = 105
        Me.中元标签.Text = "中元"
        Me.时辰提示控件.SetToolTip(Me.中元标签, "黄帝历：黄帝和炎帝联手打败蚩尤统一华夏制定的历法(公元前2698年正月初一算起)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "民国时期，我国弃" & _
        "用黄帝历，采用西方历法，并且宣布黄帝纪元4609年11月13日(1912年1月1日)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "为中华民国元年元旦一直延续至今，目前一些国" & _
        "学机构仍然使用黄帝纪元，并将其称为""中元""")
        '
        '放大镜标签
        '
        Me.放大镜标签.BackColor = System.Drawing.Color.Transparent
        Me.放大镜标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.放大镜标签.Image = CType(resources.GetObject("放大镜标签.Image"), System.Drawing.Image)
        Me.放大镜标签.Location = New System.Drawing.Point(521, 504)
        Me.放大镜标签.Name = "放大镜标签"
        Me.放大镜标签.Size = New System.Drawing.Size(30, 27)
        Me.放大镜标签.TabIndex = 106
        Me.时辰提示控件.SetToolTip(Me.放大镜标签, "使用放大镜查看日历" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "鼠标滚轮可放大缩小")
        '
        '切换标签
        '
        Me.切换标签.BackColor = System.Drawing.Color.Transparent
        Me.切换标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.切换标签.Font = New System.Drawing.Font("微软雅黑", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.切换标签.Image = Global.ZalreVia.My.Resources.Resource1.城市定位
        Me.切换标签.Location = New System.Drawing.Point(612, 52)
        Me.切换标签.Name = "切换标签"
        Me.切换标签.Size = New System.Drawing.Size(21, 21)
        Me.切换标签.TabIndex = 103
        Me.时辰提示控件.SetToolTip(Me.切换标签, "切换要显示天气的城市")
        '
        '年历切换按钮
        '
        Me.年历切换按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.年历切换按钮.ForeColor = System.Drawing.Color.Blue
        Me.年历切换按钮.Location = New System.Drawing.Point(28, 504)
        Me.年历切换按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.年历切换按钮.Name = "年历切换按钮"
        Me.年历切换按钮.Size = New System.Drawing.Size(54, 27)
        Me.年历切换按钮.TabIndex = 109
        Me.年历切换按钮.Text = "年 历"
        Me.时辰提示控件.SetToolTip(Me.年历切换按钮, "切换到年历显示")
        Me.年历切换按钮.UseVisualStyleBackColor = True
        '
        '属相年标签
        '
        Me.属相年标签.AutoSize = True
        Me.属相年标签.BackColor = System.Drawing.Color.Transparent
        Me.属相年标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.属相年标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.属相年标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.属相年标签.Location = New System.Drawing.Point(724, 251)
        Me.属相年标签.Name = "属相年标签"
        Me.属相年标签.Size = New System.Drawing.Size(51, 20)
        Me.属相年标签.TabIndex = 111
        Me.属相年标签.Text = "属相年"
        Me.时辰提示控件.SetToolTip(Me.属相年标签, "干支纪年算法（从立春起算）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "认为生肖与命运吉凶挂钩，可使用立春为岁首。" & Global.Microsoft.VisualBasic.ChrW(13) & _
        Global.Microsoft.VisualBasic.ChrW(10) & "不信奉八字命理学的人，没有必要采用立春的说法。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.属相年标签.Visible = False
        '
        '城市标签
        '
        Me.城市标签.AutoSize = True
        Me.城市标签.BackColor = System.Drawing.Color.Transparent
        Me.城市标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.城市标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.城市标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.城市标签.Location = New System.Drawing.Point(630, 51)
        Me.城市标签.Name = "城市标签"
        Me.城市标签.Size = New System.Drawing.Size(51, 20)
        Me.城市标签.TabIndex = 98
        Me.城市标签.Text = "北京市"
        '
        '十二建标签
        '
        Me.十二建标签.AutoSize = True
        Me.十二建标签.BackColor = System.Drawing.Color.Transparent
        Me.十二建标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.十二建标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.十二建标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.十二建标签.Location = New System.Drawing.Point(718, 280)
        Me.十二建标签.Name = "十二建标签"
        Me.十二建标签.Size = New System.Drawing.Size(89, 20)
        Me.十二建标签.TabIndex = 49
        Me.十二建标签.Text = "十二建(除日)"
        '
        '年号标签
        '
        Me.年号标签.AutoSize = True
        Me.年号标签.BackColor = System.Drawing.Color.Transparent
        Me.年号标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.年号标签.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.年号标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.年号标签.Location = New System.Drawing.Point(94, 50)
        Me.年号标签.Name = "年号标签"
        Me.年号标签.Size = New System.Drawing.Size(122, 21)
        Me.年号标签.TabIndex = 29
        Me.年号标签.Text = "中华人民共和国"
        '
        '时辰框2
        '
        Me.时辰框2.Cursor = System.Windows.Forms.Cursors.Default
        Me.时辰框2.DropDownHeight = 1
        Me.时辰框2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.时辰框2.FormattingEnabled = True
        Me.时辰框2.IntegralHeight = False
        Me.时辰框2.Location = New System.Drawing.Point(557, 74)
        Me.时辰框2.Name = "时辰框2"
        Me.时辰框2.Size = New System.Drawing.Size(17, 25)
        Me.时辰框2.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label8.Location = New System.Drawing.Point(216, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 21)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "年"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(306, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 21)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "月"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '市县框
        '
        Me.市县框.Cursor = System.Windows.Forms.Cursors.Default
        Me.市县框.DropDownHeight = 205
        Me.市县框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.市县框.FormattingEnabled = True
        Me.市县框.IntegralHeight = False
        Me.市县框.Location = New System.Drawing.Point(699, 315)
        Me.市县框.MaxDropDownItems = 40
        Me.市县框.Name = "市县框"
        Me.市县框.Size = New System.Drawing.Size(105, 25)
        Me.市县框.TabIndex = 27
        '
        '省份框
        '
        Me.省份框.Cursor = System.Windows.Forms.Cursors.Default
        Me.省份框.DropDownHeight = 205
        Me.省份框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.省份框.FormattingEnabled = True
        Me.省份框.IntegralHeight = False
        Me.省份框.Location = New System.Drawing.Point(588, 315)
        Me.省份框.MaxDropDownItems = 40
        Me.省份框.Name = "省份框"
        Me.省份框.Size = New System.Drawing.Size(105, 25)
        Me.省份框.TabIndex = 26
        '
        '日月升降标签
        '
        Me.日月升降标签.AutoSize = True
        Me.日月升降标签.BackColor = System.Drawing.Color.Transparent
        Me.日月升降标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.日月升降标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.日月升降标签.Location = New System.Drawing.Point(588, 344)
        Me.日月升降标签.Name = "日月升降标签"
        Me.日月升降标签.Size = New System.Drawing.Size(56, 17)
        Me.日月升降标签.TabIndex = 28
        Me.日月升降标签.Text = "日出时间"
        '
        '月份框2
        '
        Me.月份框2.Cursor = System.Windows.Forms.Cursors.Default
        Me.月份框2.DropDownHeight = 1
        Me.月份框2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.月份框2.FormattingEnabled = True
        Me.月份框2.IntegralHeight = False
        Me.月份框2.Location = New System.Drawing.Point(287, 17)
        Me.月份框2.Name = "月份框2"
        Me.月份框2.Size = New System.Drawing.Size(17, 25)
        Me.月份框2.TabIndex = 30
        '
        '年份框2
        '
        Me.年份框2.Cursor = System.Windows.Forms.Cursors.Default
        Me.年份框2.DropDownHeight = 1
        Me.年份框2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.年份框2.FormattingEnabled = True
        Me.年份框2.IntegralHeight = False
        Me.年份框2.Location = New System.Drawing.Point(197, 17)
        Me.年份框2.Name = "年份框2"
        Me.年份框2.Size = New System.Drawing.Size(17, 25)
        Me.年份框2.TabIndex = 31
        '
        '日月信息标签
        '
        Me.日月信息标签.AutoSize = True
        Me.日月信息标签.BackColor = System.Drawing.Color.Transparent
        Me.日月信息标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.日月信息标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.日月信息标签.Location = New System.Drawing.Point(588, 464)
        Me.日月信息标签.Name = "日月信息标签"
        Me.日月信息标签.Size = New System.Drawing.Size(56, 17)
        Me.日月信息标签.TabIndex = 35
        Me.日月信息标签.Text = "日月信息"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(802, 424)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 71)
        Me.Label5.TabIndex = 36
        '
        '编号框
        '
        Me.编号框.FormattingEnabled = True
        Me.编号框.Location = New System.Drawing.Point(488, 504)
        Me.编号框.Name = "编号框"
        Me.编号框.Size = New System.Drawing.Size(62, 25)
        Me.编号框.TabIndex = 46
        Me.编号框.Visible = False
        '
        '闰年标签
        '
        Me.闰年标签.AutoSize = True
        Me.闰年标签.BackColor = System.Drawing.Color.Transparent
        Me.闰年标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.闰年标签.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.闰年标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.闰年标签.Location = New System.Drawing.Point(46, 19)
        Me.闰年标签.Name = "闰年标签"
        Me.闰年标签.Size = New System.Drawing.Size(42, 21)
        Me.闰年标签.TabIndex = 48
        Me.闰年标签.Text = "闰年"
        '
        '真平太阳时标签
        '
        Me.真平太阳时标签.AutoSize = True
        Me.真平太阳时标签.BackColor = System.Drawing.Color.Transparent
        Me.真平太阳时标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.真平太阳时标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.真平太阳时标签.Location = New System.Drawing.Point(588, 429)
        Me.真平太阳时标签.Name = "真平太阳时标签"
        Me.真平太阳时标签.Size = New System.Drawing.Size(48, 17)
        Me.真平太阳时标签.TabIndex = 94
        Me.真平太阳时标签.Text = "太阳时 "
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        '纬度坐标标签
        '
        Me.纬度坐标标签.AutoSize = True
        Me.纬度坐标标签.BackColor = System.Drawing.Color.Transparent
        Me.纬度坐标标签.ForeColor = System.Drawing.Color.Green
        Me.纬度坐标标签.Location = New System.Drawing.Point(14, 517)
        Me.纬度坐标标签.Name = "纬度坐标标签"
        Me.纬度坐标标签.Size = New System.Drawing.Size(32, 17)
        Me.纬度坐标标签.TabIndex = 96
        Me.纬度坐标标签.Text = "纬度"
        Me.纬度坐标标签.Visible = False
        '
        '经度坐标标签
        '
        Me.经度坐标标签.AutoSize = True
        Me.经度坐标标签.BackColor = System.Drawing.Color.Transparent
        Me.经度坐标标签.ForeColor = System.Drawing.Color.Green
        Me.经度坐标标签.Location = New System.Drawing.Point(14, 500)
        Me.经度坐标标签.Name = "经度坐标标签"
        Me.经度坐标标签.Size = New System.Drawing.Size(32, 17)
        Me.经度坐标标签.TabIndex = 95
        Me.经度坐标标签.Text = "经度"
        Me.经度坐标标签.Visible = False
        '
        '后天天气标签
        '
        Me.后天天气标签.BackColor = System.Drawing.Color.Transparent
        Me.后天天气标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.后天天气标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.后天天气标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.后天天气标签.Location = New System.Drawing.Point(736, 105)
        Me.后天天气标签.Name = "后天天气标签"
        Me.后天天气标签.Size = New System.Drawing.Size(75, 78)
        Me.后天天气标签.TabIndex = 102
        Me.后天天气标签.Text = "     后天"
        '
        '明天天气标签
        '
        Me.明天天气标签.BackColor = System.Drawing.Color.Transparent
        Me.明天天气标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.明天天气标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.明天天气标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.明天天气标签.Location = New System.Drawing.Point(659, 105)
        Me.明天天气标签.Name = "明天天气标签"
        Me.明天天气标签.Size = New System.Drawing.Size(75, 78)
        Me.明天天气标签.TabIndex = 101
        Me.明天天气标签.Text = "     明天"
        '
        '今天天气标签
        '
        Me.今天天气标签.BackColor = System.Drawing.Color.Transparent
        Me.今天天气标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.今天天气标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.今天天气标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.今天天气标签.Location = New System.Drawing.Point(582, 105)
        Me.今天天气标签.Name = "今天天气标签"
        Me.今天天气标签.Size = New System.Drawing.Size(75, 78)
        Me.今天天气标签.TabIndex = 100
        Me.今天天气标签.Text = "     今天"
        '
        '风力标签
        '
        Me.风力标签.AutoSize = True
        Me.风力标签.BackColor = System.Drawing.Color.Transparent
        Me.风力标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.风力标签.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.风力标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.风力标签.Location = New System.Drawing.Point(630, 76)
        Me.风力标签.Name = "风力标签"
        Me.风力标签.Size = New System.Drawing.Size(121, 20)
        Me.风力标签.TabIndex = 99
        Me.风力标签.Text = "获取天气信息失败"
        '
        '实时温度标签
        '
        Me.实时温度标签.BackColor = System.Drawing.Color.Transparent
        Me.实时温度标签.Cursor = System.Windows.Forms.Cursors.Default
        Me.实时温度标签.Font = New System.Drawing.Font("微软雅黑", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.实时温度标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.实时温度标签.Location = New System.Drawing.Point(628, 10)
        Me.实时温度标签.Name = "实时温度标签"
        Me.实时温度标签.Size = New System.Drawing.Size(128, 37)
        Me.实时温度标签.TabIndex = 97
        '
        '年
        '
        Me.年.BackColor = System.Drawing.Color.White
        Me.年.Cursor = System.Windows.Forms.Cursors.Default
        Me.年.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.年.Location = New System.Drawing.Point(137, 17)
        Me.年.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.年.Name = "年"
        Me.年.Size = New System.Drawing.Size(60, 25)
        Me.年.TabIndex = 34
        Me.年.Text = "1"
        '
        '年.TextBox
        '
        Me.年.TextBox.BackColor = System.Drawing.Color.White
        Me.年.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.年.TextBox.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.年.TextBox.ForeColor = System.Drawing.Color.Blue
        Me.年.TextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.年.TextBox.Location = New System.Drawing.Point(3, 2)
        Me.年.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.年.TextBox.MaxLength = 5
        Me.年.TextBox.Name = "TB"
        Me.年.TextBox.ShortcutsEnabled = False
        Me.年.TextBox.Size = New System.Drawing.Size(38, 19)
        Me.年.TextBox.TabIndex = 0
        Me.年.TextBox.Text = "1"
        Me.年.TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.年.TextHeader = ""
        Me.年.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.年.最大长度 = 6
        Me.年.有焦点边框颜色 = System.Drawing.Color.Blue
        '
        '月
        '
        Me.月.BackColor = System.Drawing.Color.White
        Me.月.Cursor = System.Windows.Forms.Cursors.Default
        Me.月.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.月.Location = New System.Drawing.Point(242, 17)
        Me.月.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.月.Name = "月"
        Me.月.Size = New System.Drawing.Size(45, 25)
        Me.月.TabIndex = 33
        Me.月.Text = "1"
        '
        '月.TextBox
        '
        Me.月.TextBox.BackColor = System.Drawing.Color.White
        Me.月.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.月.TextBox.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.月.TextBox.ForeColor = System.Drawing.Color.Blue
        Me.月.TextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.月.TextBox.Location = New System.Drawing.Point(3, 2)
        Me.月.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.月.TextBox.MaxLength = 5
        Me.月.TextBox.Name = "TB"
        Me.月.TextBox.ShortcutsEnabled = False
        Me.月.TextBox.Size = New System.Drawing.Size(23, 19)
        Me.月.TextBox.TabIndex = 0
        Me.月.TextBox.Text = "1"
        Me.月.TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.月.TextHeader = ""
        Me.月.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.月.最大长度 = 2
        Me.月.有焦点边框颜色 = System.Drawing.Color.Blue
        '
        '关闭按钮
        '
        Me.关闭按钮.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮.Location = New System.Drawing.Point(782, -1)
        Me.关闭按钮.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮.Name = "关闭按钮"
        Me.关闭按钮.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮.TabIndex = 6
        '
        '设置按钮
        '
        Me.设置按钮.BackColor = System.Drawing.Color.Transparent
        Me.设置按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.设置按钮.Location = New System.Drawing.Point(747, -1)
        Me.设置按钮.Margin = New System.Windows.Forms.Padding(0)
        Me.设置按钮.Name = "设置按钮"
        Me.设置按钮.Size = New System.Drawing.Size(35, 30)
        Me.设置按钮.TabIndex = 107
        Me.设置按钮.图片宽 = 13
        Me.设置按钮.图片高 = 13
        Me.设置按钮.背景图片 = CType(resources.GetObject("设置按钮.背景图片"), System.Drawing.Bitmap)
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(-3, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 48)
        Me.Label2.TabIndex = 110
        '
        '万年历窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(817, 543)
        Me.Controls.Add(Me.属相年标签)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.年历切换按钮)
        Me.Controls.Add(Me.设置按钮)
        Me.Controls.Add(Me.放大镜标签)
        Me.Controls.Add(Me.中元标签)
        Me.Controls.Add(Me.切换标签)
        Me.Controls.Add(Me.后天天气标签)
        Me.Controls.Add(Me.明天天气标签)
        Me.Controls.Add(Me.今天天气标签)
        Me.Controls.Add(Me.风力标签)
        Me.Controls.Add(Me.城市标签)
        Me.Controls.Add(Me.实时温度标签)
        Me.Controls.Add(Me.纬度坐标标签)
        Me.Controls.Add(Me.经度坐标标签)
        Me.Controls.Add(Me.真平太阳时标签)
        Me.Controls.Add(Me.十二建标签)
        Me.Controls.Add(Me.闰年标签)
        Me.Controls.Add(Me.儒略日标签)
        Me.Controls.Add(Me.编号框)
        Me.Controls.Add(Me.回历标签)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.日月信息标签)
        Me.Controls.Add(Me.年)
        Me.Controls.Add(Me.月)
        Me.Controls.Add(Me.年份框2)
        Me.Controls.Add(Me.月份框2)
        Me.Controls.Add(Me.年号标签)
        Me.Controls.Add(Me.日月升降标签)
        Me.Controls.Add(Me.市县框)
        Me.Controls.Add(Me.省份框)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.时辰框2)
        Me.Controls.Add(Me.星期标签)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.时辰框)
        Me.Controls.Add(Me.节日标签)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.今天按钮)
        Me.Controls.Add(Me.上一月按钮)
        Me.Controls.Add(Me.月份框)
        Me.Controls.Add(Me.下一年按钮)
        Me.Controls.Add(Me.年份框)
        Me.Controls.Add(Me.上一年按钮)
        Me.Controls.Add(Me.下一月按钮)
        Me.Controls.Add(Me.属相标签)
        Me.Controls.Add(Me.农历标签)
        Me.Controls.Add(Me.号数标签)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.关闭按钮)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.Color.Blue
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "万年历窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
