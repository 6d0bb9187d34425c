' Plays an audio file through Windows MCI string commands and can stop it, doing nothing when no
' wave output device is found. Every call works on one MCI device opened under the alias "media".
' Each new play closes that alias and reopens it with the new file, replacing whatever was playing
' before. 停止播放 halts the same alias but leaves it open until the next play closes it.
Imports System

Public Class MyMCI
    Private Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
    Private Declare Function waveOutGetNumDevs Lib "winmm.dll" () As Integer
    Private Declare Function mciExecute Lib "winmm.dll" (ByVal lpstrCommand As String) As Integer
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszIntegerPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer
    ''' <summary>
    ''' MCI posts this window message to the callback handle when a play started with "notify"
    ''' finishes.
    ''' </summary>
    Public Const MM_MCINOTIFY As Integer = 953

    Public PlayError As Boolean
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByVal dwParam2 As Object) As Integer
    Private Declare Function MessageBeep Lib "user32" Alias "MessageBeep" (ByVal wType As Integer) As Integer

    Private PLAYMusicFileName As Integer
    ''' <summary>
    ''' Counts the wave output devices. A count of zero, or an exception from the call, means no
    ''' sound card, and the callers then return silently.
    ''' </summary>
    Private Shared Function 是否安装声卡() As Boolean
        Try
            Dim WavDevice As Integer = 0
            WavDevice = waveOutGetNumDevs()
            If WavDevice > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Sub 播放音频(ByVal 文件路径 As String, ByVal 播放次数 As Integer, Optional ByVal 窗口句柄 As Integer = 0)
        Dim result As Integer
        Dim Render As String

        If 是否安装声卡() = False Then
            Return
        End If

        ' A count of 0 loops forever with "repeat". Any positive count plays the file once,
        ' because the number itself is never used. A negative count does nothing.
        If 播放次数 = 0 Then
            Render = "close media"
            result = mciSendString(Render, Nothing, 0, 0)

            ' The path is wrapped in quotes so MCI reads a path containing spaces as one argument.
            Render = "open """ & 文件路径 & """ type mpegvideo alias media"
            result = mciSendString(Render, Nothing, 0, 0)
            Render = "play media repeat"
            result = mciSendString(Render, Nothing, 0, 0)
            Return
        End If
        If 播放次数 > 0 Then
            正在播放音频 = True
            Render = "close media"
            result = mciSendString(Render, Nothing, 0, 0)
            Render = "open """ & 文件路径 & """ type mpegvideo alias media"
            result = mciSendString(Render, Nothing, 0, 0)
            ' "notify" asks MCI to post MM_MCINOTIFY to 窗口句柄 when playback ends.
            Render = "play media notify"
            result = mciSendString(Render, Nothing, 0, 窗口句柄)
        End If
    End Sub

    Public Shared Sub 停止播放()
        If 是否安装声卡() = False Then
            Return
        End If
        Dim Rs As Integer
        Dim Render As String
        Render = "stop media"
        Rs = mciSendString(Render, Nothing, 0, 0)
    End Sub

End Class
