<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents 今天天气标签 As System.Windows.Forms.Label
    Friend WithEvents 风力标签 As System.Windows.Forms.Label
    Friend WithEvents 城市标签 As System.Windows.Forms.Label
    Friend WithEvents 实时温度标签 As System.Windows.Forms.Label
    Friend WithEvents 切换标签 As System.Windows.Forms.Label
    Friend WithEvents 中元标签 As System.Windows.Forms.Label
    Friend WithEvents 放大镜标签 As System.Windows.Forms.Label
    Friend WithEvents 设置按钮 As Clock.设置按钮
    Friend WithEvents 年历切换按钮 As System.Windows.Forms.Button
    Friend WithEvents Label2 As Label
    Friend WithEvents 属相年标签 As Label
End Class
