Namespace Clock
    ''' <summary>软件设置窗口标题栏的换皮肤按钮（选背景图片由调用者的 Click 处理）。</summary>
    Public Class 换皮肤
        Inherits 图片按钮
    End Class
End Namespace
