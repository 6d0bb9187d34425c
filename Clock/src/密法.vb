Imports System.Security.Cryptography
Imports System.Text

Namespace Clock
    ''' <summary>
    ''' 可逆加密：明文的 UTF-8 字节与由密钥导出的 MD5 密钥流逐字节异或，再写成大写十六进制，
    ''' 所以密文只含 0-9、A-F，可以放进以 |、┃ 分隔的 INI 值里。
    ''' </summary>
    Public Module 密法
        Public Function 加密(ByVal 明文 As String, ByVal 密钥 As String) As String
            Dim 字节() As Byte = 异或(Encoding.UTF8.GetBytes(明文), 密钥)
            Return BitConverter.ToString(字节).Replace("-", "")
        End Function

        Public Function 解密(ByVal 密文 As String, ByVal 密钥 As String) As String
            ' Each byte takes two hex digits; an odd trailing digit is dropped.
            Dim 字节(密文.Length \ 2 - 1) As Byte
            For i As Integer = 0 To 字节.Length - 1
                字节(i) = Convert.ToByte(密文.Substring(i * 2, 2), 16)
            Next
            Return Encoding.UTF8.GetString(异或(字节, 密钥))
        End Function

        ' 密钥流：第一块为 MD5(密钥)，之后每块为上一块的 MD5
        Private Function 异或(ByVal 数据() As Byte, ByVal 密钥 As String) As Byte()
            ' A new MD5 block is taken every 16 bytes, so byte 17 is XORed with byte 1 of the
            ' second block.
            Using md5 As MD5 = MD5.Create()
                Dim 块() As Byte = md5.ComputeHash(Encoding.UTF8.GetBytes(密钥))
                For i As Integer = 0 To 数据.Length - 1
                    If i > 0 AndAlso i Mod 16 = 0 Then 块 = md5.ComputeHash(块)
                    数据(i) = 数据(i) Xor 块(i Mod 16)
                Next
            End Using
            ' The array is changed in place and returned. XOR undoes itself, so 加密 and 解密 both use
            ' this routine with the same key.
            Return 数据
        End Function
    End Module
End Namespace
