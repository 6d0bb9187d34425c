Namespace Clock
    ''' <summary>万年历窗口标题栏的设置按钮（打开万年历设置窗口由调用者的 Click 处理）。</summary>
    Public Class 设置按钮
        Inherits 图片按钮
    End Class
End Namespace
