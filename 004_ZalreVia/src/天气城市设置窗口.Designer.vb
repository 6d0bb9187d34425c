<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class 天气城市设置窗口
    Inherits SkinForm.CCWin.MainForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets this class bind handlers to these controls' events through Handles clauses,
    ''' which hooks them up whenever a control is assigned.
    ''' </summary>
    Friend WithEvents 确定按钮 As System.Windows.Forms.Button
    Friend WithEvents 取消按钮 As System.Windows.Forms.Button
    Friend WithEvents 编号框 As System.Windows.Forms.ComboBox
    Friend WithEvents 省份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 区县框 As System.Windows.Forms.ComboBox
    Friend WithEvents 城市框 As System.Windows.Forms.ComboBox

    Private 天气城市 As String

End Class
