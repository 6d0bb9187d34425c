' Fills the city and code lists for a chosen province, decodes the chosen place's coordinates, and
' from them derives today's sunrise-side and sunset-side clock times. A window-enumeration
' callback looks for the window titled "ZalreViaScreenLock". The sound threads are shared by every
' instance of the form. RTS1 reads the coordinates that 市县框_SelectedIndexChanged decodes, so a
' place must be chosen first.
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls calcRTS for day jd with the place and time zone, then returns the first result's c and
    ''' h鼎 fields as "c|h鼎|"; showMessD reads parts 0 and 1 of that string.
    ''' </summary>
    Private Function RTS1(ByVal jd As Double, ByVal vJ As Double, ByVal vW As Double, ByVal tz As Double) As String
        SharpSxwnl.SZJ.calcRTS(jd, 1, vJ, vW, tz)
        Dim rtsinfo As SharpSxwnl.LunarInfoListT(Of Double) = DirectCast(SharpSxwnl.SZJ.rts.Item(0), SharpSxwnl.LunarInfoListT(Of Double))
        ' Adds the J2000 Julian day to turn the J2000-relative jd into an absolute Julian day.
        SharpSxwnl.JD.setFromJD(jd + 2451545.0) '升降时刻   
        Return rtsinfo.c & "|" & rtsinfo.h鼎 & "|"
    End Function

    Private Sub 省份框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 省份框.SelectedIndexChanged

        市县框.Items.Clear()
        编号框.Items.Clear()
        ' Each province owns the index range from its own start up to the next province's start;
        ' the last province runs to index 2670.
        Dim i As Integer = 系统配置模块.起始(省份框.SelectedIndex)
        Dim j As Integer
        If 省份框.SelectedIndex = 省份框.Items.Count - 1 Then
            j = 2671
        Else
            j = 系统配置模块.起始(省份框.SelectedIndex + 1)
        End If
        For n As Integer = i To (j - 1)
            市县框.Items.Add(系统配置模块.市县(n))
            编号框.Items.Add(系统配置模块.编号(n))
        Next
    End Sub

    Private Sub 市县框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 市县框.SelectedIndexChanged

        编号框.SelectedIndex = 市县框.SelectedIndex

        ' The code list lines up with the city list, so this decodes the selected city's code into
        ' JWdata.J and JWdata.W.
        SharpSxwnl.JWdata.JWdecode(编号框.Text)

    End Sub

    Private Sub showMessD(ByVal n As Integer)

        日月升降信息 = ""
        ' With no days loaded, or n past the loaded days, the info stays empty and the two times
        ' keep their old values.
        If Not lun.dn = 0 Then
            If n >= lun.dn Then Exit Sub

            Dim L As SharpSxwnl.OB
            Dim vJ As Double = SharpSxwnl.JWdata.J
            Dim vW As Double = SharpSxwnl.JWdata.W

            ' -2 means the current day curJD; n of 0 or more uses day n's d0; any other negative n
            ' only clears the info.
            If n = -2 Then
                日月升降信息 = RTS1(curJD, vJ, vW, curTZ)
                晨起天亮 = CDate(Now.ToShortDateString & " " & Split(日月升降信息, "|")(0))
                晚上天黑 = CDate(Now.ToShortDateString & " " & Split(日月升降信息, "|")(1))
            End If
            If n >= 0 Then
                L = lun.lun.Item(n)
                Dim rtsText As String = RTS1(L.d0, vJ, vW, curTZ)
                日月升降信息 = rtsText
                晨起天亮 = CDate(Now.ToShortDateString & " " & Split(日月升降信息, "|")(0))
                晚上天黑 = CDate(Now.ToShortDateString & " " & Split(日月升降信息, "|")(1))
            End If
        End If

    End Sub

    Private Function EnumWindowsCallback(ByVal handle As IntPtr, ByVal extraParameter As IntPtr) As Boolean

        Dim classNameLength As Integer
        Dim 窗体标题 As StringBuilder

        Dim 父窗口HandleRef As HandleRef = New HandleRef(Me, handle)
        ' The buffer gets twice the reported title length as capacity.
        classNameLength = 2 * GetWindowTextLength(父窗口HandleRef)   '获取窗体的长度乘以2

        窗体标题 = New StringBuilder(classNameLength)
        父窗口HandleRef = New HandleRef(Me, handle)
        GetWindowText(父窗口HandleRef, 窗体标题, 窗体标题.Capacity)   '获取窗体的标题

        Application.DoEvents()

        If 窗体标题.ToString = "ZalreViaScreenLock" Then
            指定窗口句柄 = handle
            ' Only an exact title match ends the search; returning True moves on to the next
            ' window.
            Return False '这里必须返回 Flase , 因为返回true 的时候会遍历后面的,返回Flase 停止遍历, 如果指定部分字符串相同,例如"abc","abcd" 取后面这个,这时候不能返回 false  
        Else
            Return True
        End If

    End Function


#Region "音效线程"

    ''' <summary>
    ''' Each Thread object can be started only once.
    ''' </summary>
    Private Shared 滴音效线程 As New Threading.Thread(AddressOf 播放秒针滴音效)
    Private Shared 滴答音效线程 As New Threading.Thread(AddressOf 播放秒针滴答音效)
    Private Shared 半自动音效线程 As New Threading.Thread(AddressOf 播放秒针半自动音效)
    Private Shared 全自动音效线程 As New Threading.Thread(AddressOf 播放秒针全自动音效)

#End Region

End Class
