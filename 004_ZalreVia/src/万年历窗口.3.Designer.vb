Partial Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm

    Friend WithEvents 关闭按钮 As Clock.关闭按钮
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 号数标签 As System.Windows.Forms.Label
    Friend WithEvents 农历标签 As System.Windows.Forms.Label
    Friend WithEvents 属相标签 As System.Windows.Forms.Label
    Friend WithEvents 年份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 月份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 上一月按钮 As System.Windows.Forms.Button
    Friend WithEvents 下一月按钮 As System.Windows.Forms.Button
    Friend WithEvents 上一年按钮 As System.Windows.Forms.Button
    Friend WithEvents 下一年按钮 As System.Windows.Forms.Button
    Friend WithEvents 今天按钮 As System.Windows.Forms.Button
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel2 As System.Windows.Forms.Label
    Friend WithEvents 节日标签 As System.Windows.Forms.Label
    Friend WithEvents 时辰框 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents 星期标签 As System.Windows.Forms.Label
    Friend WithEvents 时辰提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 时辰框2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents 市县框 As System.Windows.Forms.ComboBox
    Friend WithEvents 省份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 日月升降标签 As System.Windows.Forms.Label
    Friend WithEvents 年号标签 As System.Windows.Forms.Label
    Friend WithEvents 月份框2 As System.Windows.Forms.ComboBox
    Friend WithEvents 年份框2 As System.Windows.Forms.ComboBox
    Friend WithEvents 月 As Clock.数字框
    Friend WithEvents 年 As Clock.数字框
    Friend WithEvents 日月信息标签 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents 回历标签 As System.Windows.Forms.Label
    Friend WithEvents 编号框 As System.Windows.Forms.ComboBox
    Friend WithEvents 儒略日标签 As System.Windows.Forms.Label
    Friend WithEvents 闰年标签 As System.Windows.Forms.Label
    Friend WithEvents 十二建标签 As System.Windows.Forms.Label
    Friend WithEvents 真平太阳时标签 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents 纬度坐标标签 As System.Windows.Forms.Label
    Private WithEvents 经度坐标标签 As System.Windows.Forms.Label
    Friend WithEvents 后天天气标签 As System.Windows.Forms.Label
    Friend WithEvents 明天天气标签 As System.Windows.Forms.Label
End Class
