' Computes clock-hand geometry and rotation angles from the current time, offers a message-pumping
' wait and embedded-resource access, and loads festival tables from a text file for date lookups.
' 表盘指针参数 writes hand endpoints, shadow points and four-point hand outlines into module-level
' fields, while 指针旋转的度数 returns the same time as degrees. 节日相关.初始化节日 must run before the lookup
' functions, because it fills the three tables they read. Each lookup returns the space-separated
' names whose start year is not after the given year.
Imports System.Runtime.InteropServices

Partial Module 系统配置模块

#Region "窗体调用WIN32API函数及结构体等"
    ''' <summary>
    ''' Mirrors the Win32 BLENDFUNCTION layout of four bytes, so field order and byte sizes must
    ''' stay as they are for interop.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure


#End Region

    ''' <summary>
    ''' Angles use (t - 15)/30·π on the 60-unit dial and (h - 15)/6·π for hours, where screen Y
    ''' grows downward. So 0 seconds gives -π/2 (up) and 15 seconds gives 0 (right), and hours 0 and
    ''' 12 both point up. In jump mode the bounce line sits π/100 (1.8°) behind the second hand.
    ''' Smooth mode adds 弧度差 for every 50 ms elapsed.
    ''' </summary>
    Public Sub 表盘指针参数()
        时数 = Now.Hour : 分数 = Now.Minute : 秒数 = Now.Second
        分针长度 = 秒针长度 * 0.74 : 时针长度 = 秒针长度 * 0.54
        时针阴影点X值 = 针心左边 + 秒针长度 * 0.015 : 时针阴影点Y值 = 针心顶边 + 秒针长度 * 0.015
        分针阴影点X值 = 针心左边 + 秒针长度 * 0.016 : 分针阴影点Y值 = 针心顶边 + 秒针长度 * 0.016
        秒针阴影点X值 = 针心左边 + 秒针长度 * 0.017 : 秒针阴影点Y值 = 针心顶边 + 秒针长度 * 0.017
        秒针尾长 = 秒针长度 * 0.23 : 分针尾长 = 分针长度 * 0.25 : 时针尾长 = 时针长度 * 0.25
        ' Lengths scale from 秒针长度. With 100, the minute hand is 74, the hour hand 54, the shadow
        ' offsets are 1.5/1.6/1.7 and the outline side points sit 5.3 + 0.9 = 6.2 from the centre.
        ' Point 3 uses θ - π/2, giving (sinθ, -cosθ), and point 1 uses θ - 3π/2, giving (-sinθ,
        ' cosθ). Together with tip 0 and tail 2 they form a kite, so each outline array needs
        ' indices 0 to 3. Minute and hour values update only on even seconds or when 是否刷新参数 is
        ' set, and that flag is then cleared.
        Dim 结合间隙 As Single = 秒针长度 * 0.009
        圆心点半径 = 秒针长度 * 0.053 : 秒针宽度 = 秒针长度 * 0.028 : 分针宽度 = 分针长度 * 0.07 : 时针宽度 = 时针长度 * 0.12
        '秒针参数-秒针弧度 、三角函数余弦值、正弦值等
        If 秒针转动效果 = 0 Then
            '跳秒效果直接运算无需根据毫秒数计算
            秒针弧度 = (秒数 - 15) / 30 * 3.14159265
            反弹弧度 = (秒数 - 15) / 30 * 3.14159265 - 3.14159265 / 100
            反弹余弦值 = Math.Cos(反弹弧度) : 反弹正弦值 = Math.Sin(反弹弧度)
            反弹起点X = 针心左边 - 秒针尾长 * 反弹余弦值 : 反弹起点Y = 针心顶边 - 秒针尾长 * 反弹正弦值
            反弹终点X = 针心左边 + 秒针长度 * 反弹余弦值 : 反弹终点Y = 针心顶边 + 秒针长度 * 反弹正弦值
            阴影反弹起点X = 秒针阴影点X值 - 秒针尾长 * 反弹余弦值 : 阴影反弹起点Y = 秒针阴影点Y值 - 秒针尾长 * 反弹正弦值
            阴影反弹终点X = 秒针阴影点X值 + 秒针长度 * 反弹余弦值 : 阴影反弹终点Y = 秒针阴影点Y值 + 秒针长度 * 反弹正弦值
        Else
            '平滑效果根据毫秒数计算指针旋转的弧度
            秒针弧度 = (秒数 - 15) / 30 * 3.14159265 + Now.Millisecond / 50 * 弧度差
        End If
        秒针余弦值 = Math.Cos(秒针弧度) : 秒针正弦值 = Math.Sin(秒针弧度)
        秒针起点X = 针心左边 - 秒针尾长 * 秒针余弦值
        秒针起点Y = 针心顶边 - 秒针尾长 * 秒针正弦值
        秒针终点X = 针心左边 + 秒针长度 * 秒针余弦值
        秒针终点Y = 针心顶边 + 秒针长度 * 秒针正弦值
        阴影秒针起点X = 秒针阴影点X值 - 秒针尾长 * 秒针余弦值
        阴影秒针起点Y = 秒针阴影点Y值 - 秒针尾长 * 秒针正弦值
        阴影秒针终点X = 秒针阴影点X值 + 秒针长度 * 秒针余弦值
        阴影秒针终点Y = 秒针阴影点Y值 + 秒针长度 * 秒针正弦值
        '每两秒中只刷新一次分针时针
        If 秒数 Mod 2 = 0 Or 是否刷新参数 = True Then
            '分针、时针(弧度余弦值正弦值等)
            分针弧度 = ((分数 + 秒数 / 60) - 15) / 30 * 3.14159265
            时针弧度 = ((时数 + 分数 / 60) - 15) / 6 * 3.14159265
            分针上点弧度 = ((分数 + 秒数 / 60) - 30) / 30 * 3.14159265
            分针下点弧度 = ((分数 + 秒数 / 60) - 60) / 30 * 3.14159265
            时针上点弧度 = ((时数 + 分数 / 60) - 30) / 6 * 3.14159265
            时针下点弧度 = ((时数 + 分数 / 60) - 60) / 6 * 3.14159265
            分针余弦值 = Math.Cos(分针弧度) : 分针正弦值 = Math.Sin(分针弧度)
            时针余弦值 = Math.Cos(时针弧度) : 时针正弦值 = Math.Sin(时针弧度)
            分上正弦值 = Math.Sin(分针上点弧度)
            分下余弦值 = Math.Cos(分针下点弧度)
            时上正弦值 = Math.Sin(时针上点弧度)
            时下余弦值 = Math.Cos(时针下点弧度)
            分针起点X = 针心左边 - 分针尾长 * 分针余弦值 : 分针起点Y = 针心顶边 - 分针尾长 * 分针正弦值
            时针起点X = 针心左边 - 时针尾长 * 时针余弦值 : 时针起点Y = 针心顶边 - 时针尾长 * 时针正弦值
            分针终点X = 针心左边 + 分针长度 * 分针余弦值 : 分针终点Y = 针心顶边 + 分针长度 * 分针正弦值
            时针终点X = 针心左边 + 时针长度 * 时针余弦值 : 时针终点Y = 针心顶边 + 时针长度 * 时针正弦值
            分针结构(0).X = 分针终点X : 分针结构(0).Y = 分针终点Y
            分针结构(2).X = 分针起点X : 分针结构(2).Y = 分针起点Y
            分针结构(3).X = 针心左边 + (圆心点半径 + 结合间隙) * 分针正弦值 : 分针结构(3).Y = 针心顶边 + (圆心点半径 + 结合间隙) * 分上正弦值
            分针结构(1).X = 针心左边 + (圆心点半径 + 结合间隙) * 分下余弦值 : 分针结构(1).Y = 针心顶边 + (圆心点半径 + 结合间隙) * 分针余弦值
            时针结构(0).X = 时针终点X : 时针结构(0).Y = 时针终点Y
            时针结构(2).X = 时针起点X : 时针结构(2).Y = 时针起点Y
            时针结构(3).X = 针心左边 + (圆心点半径 + 结合间隙) * 时针正弦值 : 时针结构(3).Y = 针心顶边 + (圆心点半径 + 结合间隙) * 时上正弦值
            时针结构(1).X = 针心左边 + (圆心点半径 + 结合间隙) * 时下余弦值 : 时针结构(1).Y = 针心顶边 + (圆心点半径 + 结合间隙) * 时针余弦值
            '分针、时针阴影参数
            阴影分针结构(0).X = 分针阴影点X值 + 分针长度 * 分针余弦值 : 阴影分针结构(0).Y = 分针阴影点Y值 + 分针长度 * 分针正弦值
            阴影分针结构(2).X = 分针阴影点X值 - 分针尾长 * 分针余弦值 : 阴影分针结构(2).Y = 分针阴影点Y值 - 分针尾长 * 分针正弦值
            阴影分针结构(3).X = 分针阴影点X值 + (圆心点半径 + 结合间隙) * 分针正弦值 : 阴影分针结构(3).Y = 分针阴影点Y值 + (圆心点半径 + 结合间隙) * 分上正弦值
            阴影分针结构(1).X = 分针阴影点X值 + (圆心点半径 + 结合间隙) * 分下余弦值 : 阴影分针结构(1).Y = 分针阴影点Y值 + (圆心点半径 + 结合间隙) * 分针余弦值
            阴影时针结构(0).X = 时针阴影点X值 + 时针长度 * 时针余弦值 : 阴影时针结构(0).Y = 时针阴影点Y值 + 时针长度 * 时针正弦值
            阴影时针结构(2).X = 时针阴影点X值 - 时针尾长 * 时针余弦值 : 阴影时针结构(2).Y = 时针阴影点Y值 - 时针尾长 * 时针正弦值
            阴影时针结构(3).X = 时针阴影点X值 + (圆心点半径 + 结合间隙) * 时针正弦值 : 阴影时针结构(3).Y = 时针阴影点Y值 + (圆心点半径 + 结合间隙) * 时上正弦值
            阴影时针结构(1).X = 时针阴影点X值 + (圆心点半径 + 结合间隙) * 时下余弦值 : 阴影时针结构(1).Y = 时针阴影点Y值 + (圆心点半径 + 结合间隙) * 时针余弦值
            阴影分针起点X = 分针阴影点X值 - 分针尾长 * 分针余弦值 : 阴影分针起点Y = 分针阴影点Y值 - 分针尾长 * 分针正弦值
            阴影时针起点X = 时针阴影点X值 - 时针尾长 * 时针余弦值 : 阴影时针起点Y = 时针阴影点Y值 - 时针尾长 * 时针正弦值
            阴影分针终点X = 分针阴影点X值 + 分针长度 * 分针余弦值 : 阴影分针终点Y = 分针阴影点Y值 + 分针长度 * 分针正弦值
            阴影时针终点X = 时针阴影点X值 + 时针长度 * 时针余弦值 : 阴影时针终点Y = 时针阴影点Y值 + 时针长度 * 时针正弦值
            是否刷新参数 = False
        End If
    End Sub

    '获取指针需要旋转到的度数
    Public Function 指针旋转的度数() As Single()
        ' Five slots: 0 and 4 are the second hand, 1 the minute hand, 2 the hour hand, and 3 is
        ' the second hand minus 1.5°. The placeholders exist so that indexed assignment works. At
        ' 10:30:15 in jump mode this gives 90, 181.5, 315, 88.5, 90.
        Dim 角度 As New List(Of Single)
        角度.Add(0) : 角度.Add(1) : 角度.Add(2) : 角度.Add(3) : 角度.Add(4)
        ' The empty Catch returns whatever slots were already set.
        Try
            If 秒针转动效果 = 0 Then
                '跳秒效果直接运算无需根据毫秒数计算
                角度(0) = 6 * Now.Second : 角度(4) = 6 * Now.Second
            Else
                '平滑效果(毫秒数/50)*分划格元度数差计算
                角度(0) = 6 * Now.Second + Now.Millisecond / 50 * 度数差 : 角度(4) = 6 * Now.Second + Now.Millisecond / 50 * 度数差
            End If

            角度(1) = 6 * Now.Minute + 0.1 * Now.Second
            角度(2) = 30 * Now.Hour + 0.5 * Now.Minute
            角度(3) = 6 * Now.Second - 1.5
        Catch
        End Try
        ' The hour angle is not reduced modulo 360, so 23:00 yields 690.
        Return 角度.ToArray
    End Function

    '帧率控制，Interval是毫秒
    Public Sub Sleep(ByVal Interval As Double)
        ' Waits without blocking the message loop. DoEvents runs queued window messages during the
        ' wait, so event handlers can execute inside a call, and the loop keeps the CPU busy.
        Dim StartTime As DateTime = DateTime.Now
        ' One tick is 100 ns, so 16 ms becomes 160000 ticks.
        Dim Ticks As Long = Interval * 10000
        Do Until DateTime.Now.Ticks - StartTime.Ticks >= Ticks
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Returns Nothing when no manifest resource has exactly that name. The name normally includes
    ''' the root namespace prefix.
    ''' </summary>
    Public Function GetEmbeddedResource(ByVal strName As String) As IO.Stream
        Return Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(strName)
    End Function

End Module

#Region "中国传统节日"
''' <summary>
''' 初始化节日
''' </summary>
''' <remarks></remarks>
Public Class 节日相关
    Public Sub New()

    End Sub
    ''' <summary>
    ''' 加载并读取节日数据
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub 初始化节日()
        ' A missing file leaves the existing tables untouched, because Clear runs only inside this
        ' branch.
        If IO.File.Exists(节日文件路径) Then
            星期_节日.Clear() : 公历_节日.Clear() : 农历_节日.Clear()
            ' 次序1 starts as 0, 1, 2, so missing marker lines make every section loop empty. With
            ' no markers the ranges are 0..-1, 1..0 and 2..1, and all three counts become 0.
            Dim 某一行 As String, 所有行() As String, 标记行(2) As Integer, 次序1 As New List(Of Integer), 总行数 As String = ""
            次序1.Add(0) : 次序1.Add(1) : 次序1.Add(2)
            总行数 = My.Computer.FileSystem.ReadAllText(节日文件路径, System.Text.Encoding.GetEncoding("gb2312"))
            所有行 = Split(总行数, vbCrLf)
            ' Marker lines are 64 repeated characters followed by Chr(15). A later occurrence of a
            ' marker overrides an earlier one.
            For A As Integer = 0 To UBound(所有行)
                If 所有行(A) = "****************************************************************" & Chr(15) Then
                    次序1(0) = A
                End If
                If 所有行(A) = "================================================================" & Chr(15) Then
                    次序1(1) = A
                End If
                If 所有行(A) = "################################################################" & Chr(15) Then
                    次序1(2) = A
                End If
            Next
            ' Lines before the first marker are Gregorian entries, each written as key┃value. A
            ' line without ┃ throws here, because index 1 does not exist.
            For A As Integer = 0 To 次序1(0) - 1
                公历_节日.Add(Split(所有行(A), "┃")(0), Split(所有行(A), "┃")(1))
            Next
            ' Lines between the first and second markers hold the weekday-based entries.
            For B As Integer = 次序1(0) + 1 To 次序1(1) - 1
                星期_节日.Add(Split(所有行(B), "┃")(0), Split(所有行(B), "┃")(1))
            Next
            ' Lines between the second and third markers hold the lunar entries, keyed by whatever
            ' string callers later pass as 农历.
            For C As Integer = 次序1(1) + 1 To 次序1(2) - 1
                农历_节日.Add(Split(所有行(C), "┃")(0), Split(所有行(C), "┃")(1))
            Next
            公历节日数量 = 次序1(0)
            星期节日数量 = 次序1(1) - 次序1(0) - 1 : 农历节日数量 = 次序1(2) - 次序1(1) - 1
        End If
    End Sub
    ''' <summary>
    ''' 获取公历节日
    ''' </summary>
    ''' <param name="年份"></param>
    ''' <param name="月份"></param>
    ''' <param name="号数"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function 获取公历节日(ByVal 年份 As Integer, ByVal 月份 As Integer, ByVal 号数 As Integer) As String
        获取公历节日 = ""
        ' A missing key or a non-numeric year stops the parsing, and the caller gets the names
        ' already appended.
        Try
            ' The key is zero-padded month then day, so 5 May becomes "0504".
            Dim 节日 As Object, 文本, 分隔字符 As String, 数组长度, 年份间隔 As Integer
            节日 = 公历_节日(月份.ToString("00") & 号数.ToString("00"))
            ' A value holds year┆name entries separated by "|".
            If 节日 IsNot Nothing Then
                文本 = 节日.ToString : 分隔字符 = "|"
                数组长度 = 文本.Split("|").Length - 1
                ' The loop skips the last split piece, so values must end with "|". For example,
                ' "1949┆A|1990┆B|" splits into A, B and an empty piece, and for year 1980 the
                ' result is "A ".
                For A As Integer = 0 To 数组长度 - 1
                    年份间隔 = Split(Split(文本, "|")(A), "┆")(0)
                    ' Mid with an oversized length returns everything after ┆, and each name gets
                    ' a trailing space.
                    If 年份 >= 年份间隔 Then
                        获取公历节日 &= Mid(Split(文本, "|")(A), InStr(1, Split(文本, "|")(A), "┆") + 1, Split(文本, "|")(A).Length - 1) & " "
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' 获取农历节日
    ''' </summary>
    ''' <param name="年份"></param>
    ''' <param name="农历"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function 获取农历节日(ByVal 年份 As Integer, ByVal 农历 As String) As String
        获取农历节日 = ""
        ' Same parsing and failure behaviour as the Gregorian lookup, but the key is used exactly
        ' as given.
        Try
            Dim 节日 As Object, 文本, 分隔字符 As String, 数组长度, 年份间隔 As Integer
            节日 = 农历_节日(农历)
            If 节日 IsNot Nothing Then
                文本 = 节日.ToString : 分隔字符 = "|"
                数组长度 = 文本.Split("|").Length - 1
                For A As Integer = 0 To 数组长度 - 1
                    年份间隔 = Split(Split(文本, "|")(A), "┆")(0)
                    If 年份 >= 年份间隔 Then
                        获取农历节日 &= Mid(Split(文本, "|")(A), InStr(1, Split(文本, "|")(A), "┆") + 1, Split(文本, "|")(A).Length - 1) & " "
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' 获取星期节日
    ''' </summary>
    ''' <param name="年份"></param>
    ''' <param name="月份"></param>
    ''' <param name="号数"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function 获取星期节日(ByVal 年份 As Integer, ByVal 月份 As Integer, ByVal 号数 As Integer) As String
        获取星期节日 = ""
        ' 星期值 is a one-character string passed to the Integer parameter 星期, so a non-digit
        ' character throws and falls to the Catch.
        Dim 获取星期, 天数, 字符 As Integer, 合并旧星期, 当月旧星期 As String, 次序, 已过第几周 As Integer, 星期值 As String
        Try
            获取星期 = 中国农历.获取某月第一天星期(年份, 月份) : 天数 = 中国农历.获取当月天数(年份, 月份)
            ' A month with zero days yields "".
            If 天数 = 0 Then Exit Function
            合并旧星期 = Mid(星期旧编号, 获取星期 + 1, 天数) : 当月旧星期 = Left(合并旧星期, 号数) : 星期值 = Mid(合并旧星期, 号数, 1)
            字符 = 合并旧星期.Split(星期值).Length - 1
            已过第几周 = 当月旧星期.Split(星期值).Length - 1 : 次序 = 已过第几周
            获取星期节日 = 获取星期节日名称(年份, 月份, 次序, 星期值)
            ' 合并旧星期 takes 天数 characters of 星期旧编号 starting after 获取星期 characters, one per day. 字符
            ' counts how often the day's character appears in the month, and 已过第几周 counts its
            ' appearances up to 号数, giving its 1-based occurrence. On the next-to-last occurrence,
            ' order-5 entries are added; on the last, order-6 entries. For example, the 4th of 5
            ' occurrences looks up orders 4 and 5.
            If 已过第几周 = 字符 - 1 Then
                ' An empty order-5 name returns only the ordinal lookup.
                If 获取星期节日名称(年份, 月份, 5, 星期值) = "" Then Exit Function
                ' A space is inserted only when both parts are non-empty.
                If 获取星期节日 <> "" Then
                    获取星期节日 &= " " & 获取星期节日名称(年份, 月份, 5, 星期值)
                Else
                    获取星期节日 &= 获取星期节日名称(年份, 月份, 5, 星期值)
                End If
            ElseIf 已过第几周 = 字符 Then
                ' The last occurrence also pulls in order-6 entries when any exist.
                If 获取星期节日名称(年份, 月份, 6, 星期值) <> "" Then
                    If 获取星期节日 <> "" Then
                        获取星期节日 &= " " & 获取星期节日名称(年份, 月份, 6, 星期值)
                    Else
                        获取星期节日 &= 获取星期节日名称(年份, 月份, 6, 星期值)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' 获取星期节日名称
    ''' </summary>
    ''' <param name="年份"></param>
    ''' <param name="月份"></param>
    ''' <param name="次序"></param>
    ''' <param name="星期"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function 获取星期节日名称(ByVal 年份 As Integer, ByVal 月份 As Integer, ByVal 次序 As Integer, ByVal 星期 As Integer) As String
        获取星期节日名称 = ""
        ' The key is the two-digit month, then the order digit, then the weekday digit. Month 5,
        ' order 2, weekday 0 gives "0520".
        Try
            Dim 节日 As Object, 文本 As String, 数组长度, 合并 As Integer
            节日 = 星期_节日(月份.ToString("00") & 次序.ToString("0") & 星期.ToString("0"))
            If 节日 IsNot Nothing Then
                文本 = 节日.ToString
                数组长度 = 文本.Split("|").Length - 1
                ' As in the date lookups, the final "|" piece is skipped, and 合并 holds each
                ' entry's start year.
                For A As Integer = 0 To 数组长度 - 1
                    合并 = Split(Split(文本, "|")(A), "┆")(0)
                    If 年份 >= 合并 Then
                        获取星期节日名称 &= Mid(Split(文本, "|")(A), InStr(1, Split(文本, "|")(A), "┆") + 1, Split(文本, "|")(A).Length - 1) & " "
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Function
End Class
#End Region

Namespace My
    Partial Friend Class MyApplication
    End Class
End Namespace
