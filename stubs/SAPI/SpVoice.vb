' Stand-in for the Windows speech engine SAPI 5: the COM object SpVoice (ProgId "SAPI.SpVoice") that
' Clock.系统 makes with CreateObject. Only Speak is served. It hands the text to espeak-ng (Debian
' package espeak-ng) when it is installed, and otherwise does nothing. Flags: 1 async, 2 purge (stops
' the espeak-ng it started before), 8 XML, of which it reads only the <voice required="..."> attributes
' Language (804 Mandarin, C04 Cantonese), Gender=Female and Age=Child.
Imports System.Diagnostics
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace SAPI
    <System.Runtime.InteropServices.ProgId("SAPI.SpVoice")>
    Public Class SpVoice
        Private Const SVSFlagsAsync As Integer = 1
        Private Const SVSFPurgeBeforeSpeak As Integer = 2
        Private Const SVSFIsXML As Integer = 8

        Private Shared ReadOnly 程序 As String = 查找程序("espeak-ng")
        Private 正在朗读 As Process
        Private 流序号 As Integer

        Public Function Speak(ByVal Text As String, Optional ByVal Flags As Integer = 0) As Integer
            流序号 += 1
            If (Flags And SVSFPurgeBeforeSpeak) <> 0 AndAlso 正在朗读 IsNot Nothing AndAlso Not 正在朗读.HasExited Then 正在朗读.Kill()
            If 程序 Is Nothing Then Return 流序号

            Dim 语音 As String = "cmn"
            Dim 音高 As Integer = 50
            If (Flags And SVSFIsXML) <> 0 Then
                If Regex.IsMatch(Text, "Language=C04", RegexOptions.IgnoreCase) Then 语音 = "yue"
                If Regex.IsMatch(Text, "Gender=Female", RegexOptions.IgnoreCase) Then 语音 &= "+f3" Else 语音 &= "+m3"
                If Regex.IsMatch(Text, "Age=Child", RegexOptions.IgnoreCase) Then 音高 = 80
                Text = Regex.Replace(Text, "<[^>]*>", "")
            End If

            Dim 信息 As New ProcessStartInfo(程序, "-b 1 -p " & 音高 & " -v " & 语音)
            信息.UseShellExecute = False
            信息.RedirectStandardInput = True
            正在朗读 = Process.Start(信息)
            Dim 字节() As Byte = Encoding.UTF8.GetBytes(Text)
            正在朗读.StandardInput.BaseStream.Write(字节, 0, 字节.Length)
            正在朗读.StandardInput.Close()
            If (Flags And SVSFlagsAsync) = 0 Then 正在朗读.WaitForExit()
            Return 流序号
        End Function

        Private Shared Function 查找程序(ByVal 名称 As String) As String
            For Each 目录 As String In (Environment.GetEnvironmentVariable("PATH") & "").Split(Path.PathSeparator)
                If 目录 <> "" AndAlso File.Exists(Path.Combine(目录, 名称)) Then Return Path.Combine(目录, 名称)
            Next
            Return Nothing
        End Function
    End Class
End Namespace
