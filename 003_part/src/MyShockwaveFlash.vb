Namespace 动画时钟
    ''' <summary>
    ''' The animation box of Flash窗口: the Flash player, which plays the clock movie chosen in
    ''' 软件设置窗口 from the program's Flash folder.
    ''' </summary>
    Public Class MyShockwaveFlash
        Inherits AxShockwaveFlashObjects.AxShockwaveFlash
    End Class
End Namespace
