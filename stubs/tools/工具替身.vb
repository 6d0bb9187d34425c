' Stand-in for the three outside tools that 003 (动画时钟) starts from its 实用工具 menu: the
' calculator, Sogou's handwriting pad and the context-menu adder. 003 finds each by its file
' description (the AssemblyTitle of the project that builds this file) under its own folder.
' It only opens a window saying which tool it stands in for.
Imports System.Windows.Forms

Module 工具替身
    Sub Main()
        Dim 说明 As String = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location).FileDescription
        Dim 窗口 As New Form With {.Text = 说明, .Width = 360, .Height = 120, .StartPosition = FormStartPosition.CenterScreen}
        窗口.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter,
                                        .Text = "「" & 说明 & "」的替身：真正的工具不在这台机器上。"})
        Application.Run(窗口)
    End Sub
End Module
