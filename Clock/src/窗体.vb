Namespace Clock
    ''' <summary>
    ''' Window behaviour shared by the two clocks: click-through ("有影无形"), keeping a window on top,
    ''' and dragging a borderless window. Done through the Windows API, as the programs' own forms do.
    ''' </summary>
    Public Module 窗体
        Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
        Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
        Private Declare Function ReleaseCapture Lib "user32" () As Boolean
        Private Declare Function SendMessageA Lib "user32" (ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal IParam As Integer) As Boolean

        Private Const GWL_EXSTYLE As Integer = -20
        Private Const WS_EX_TRANSPARENT As Integer = &H20
        Private Const WS_EX_LAYERED As Integer = &H80000
        Private Const HWND_TOPMOST As Integer = -1
        ' SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE
        Private Const 只改层次 As Integer = 19
        Private Const WM_NCLBUTTONDOWN As Integer = &HA1
        Private Const HTCAPTION As Integer = 2

        ''' <summary>
        ''' True lets mouse clicks fall through the window to whatever lies beneath it; False takes
        ''' the clicks back. The layered style stays, because the clocks' windows are layered anyway.
        ''' </summary>
        Public Sub 鼠标穿透(ByVal 句柄 As Integer, ByVal 是否穿透 As Boolean)
            Dim 样式 As Integer = GetWindowLong(句柄, GWL_EXSTYLE)
            If 是否穿透 Then
                SetWindowLong(句柄, GWL_EXSTYLE, 样式 Or WS_EX_TRANSPARENT Or WS_EX_LAYERED)
            Else
                SetWindowLong(句柄, GWL_EXSTYLE, 样式 And Not WS_EX_TRANSPARENT)
            End If
        End Sub

        Private WithEvents 置顶时钟 As New System.Windows.Forms.Timer
        Private 置顶句柄 As Integer

        ''' <summary>
        ''' True puts the window back at the top of the Z-order every 500 ms without taking the
        ''' focus, so it stays above windows that are themselves topmost; False only stops that, and
        ''' leaves the window's TopMost as the caller set it. One window at a time: the last handle wins.
        ''' </summary>
        Public Sub 自动置顶(ByVal 句柄 As Integer, ByVal 是否置顶 As Boolean)
            If 是否置顶 Then
                置顶句柄 = 句柄 : 置顶时钟.Interval = 500 : 置顶时钟.Enabled = True
            Else
                置顶时钟.Enabled = False
            End If
        End Sub

        Private Sub 置顶时钟_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles 置顶时钟.Tick
            SetWindowPos(置顶句柄, HWND_TOPMOST, 0, 0, 0, 0, 只改层次)
        End Sub

        ''' <summary>
        ''' Lets a borderless form be moved by holding the left button anywhere on it (是否支持), and
        ''' also on the controls it holds (包括子控件). False takes the dragging away again.
        ''' </summary>
        Public Sub 窗体支持鼠标拖动(ByVal 窗口 As Form, ByVal 是否支持 As Boolean, ByVal 包括子控件 As Boolean)
            RemoveHandler 窗口.MouseDown, AddressOf 拖动窗体
            If 是否支持 Then AddHandler 窗口.MouseDown, AddressOf 拖动窗体
            If 包括子控件 Then 子控件支持拖动(窗口.Controls, 是否支持)
        End Sub

        Private Sub 子控件支持拖动(ByVal 控件集合 As Control.ControlCollection, ByVal 是否支持 As Boolean)
            For Each 控件 As Control In 控件集合
                RemoveHandler 控件.MouseDown, AddressOf 拖动窗体
                If 是否支持 Then AddHandler 控件.MouseDown, AddressOf 拖动窗体
                子控件支持拖动(控件.Controls, 是否支持)
            Next
        End Sub

        Private Sub 拖动窗体(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Button <> MouseButtons.Left Then Exit Sub
            ReleaseCapture()
            SendMessageA(CType(sender, Control).FindForm.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End Sub
    End Module
End Namespace
