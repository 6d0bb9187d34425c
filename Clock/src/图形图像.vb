Namespace Clock
    ''' <summary>图片判断与颜色的存取（颜色值即 Color.ToArgb 的整数，写进 INI）。</summary>
    Public Module 图形图像
        ''' <summary>路径指向一个能载入的图片文件时为 True；空路径、不存在的文件或不是图片都为 False。</summary>
        Public Function 文件是否为图片(ByVal 路径 As String) As Boolean
            If Not File.Exists(路径) Then Return False
            Try
                ' The bytes are read into memory, so the file is not left locked. Image.FromStream
                ' throws on data that is not an image, and the Catch turns that into False.
                Using 图 As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(路径)))
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function 颜色转颜色值(ByVal 颜色 As Color) As Integer
            Return 颜色.ToArgb()
        End Function

        ''' <summary>颜色转颜色值 的逆运算；空串得到透明色（值 0）。</summary>
        Public Function 颜色值转颜色(ByVal 颜色值 As String) As Color
            ' Val reads the leading number, so "" gives 0. ToArgb values are signed: opaque white
            ' is -1.
            Return Color.FromArgb(CInt(Val(颜色值)))
        End Function
    End Module
End Namespace
