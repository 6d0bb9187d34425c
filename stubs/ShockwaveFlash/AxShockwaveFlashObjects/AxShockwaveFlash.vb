' Stand-in for AxShockwaveFlashObjects.AxShockwaveFlash, the Windows Forms wrapper of the Shockwave
' Flash ActiveX player. There is no COM and no Flash player here, so this is a plain control: it shows
' the background colour it is given and the name of the movie it loaded, and raises
' OnReadyStateChange (4, complete) when a movie loads. The player's events reach the control through
' 003's AxShockwaveFlashEventMulticaster (003_part/src/AxShockwaveFlashObjects/AxShockwaveFlash.vb),
' whose event classes this control uses, so this file is compiled into 003 (App.vbproj).
Namespace AxShockwaveFlashObjects
    Public Class AxShockwaveFlash
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private eventMulticaster As AxShockwaveFlashEventMulticaster
        Private 影片 As String = ""
        Private 背景色 As Integer = -1

        Public Event OnReadyStateChange As _IShockwaveFlashEvents_OnReadyStateChangeEventHandler
        Public Event OnProgress As _IShockwaveFlashEvents_OnProgressEventHandler
        Public Event FSCommand As _IShockwaveFlashEvents_FSCommandEventHandler
        Public Event FlashCall As _IShockwaveFlashEvents_FlashCallEventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            eventMulticaster = New AxShockwaveFlashEventMulticaster(Me)
        End Sub

        ''' <summary>The saved state of the ActiveX control; there is none to restore here.</summary>
        Public Property OcxState As AxHost.State

        ''' <summary>Whether the player offers its own right-click menu; the stand-in has none.</summary>
        Public Property Menu As Boolean = True

        ''' <summary>The colour behind the movie, as 0xRRGGBB in the low 24 bits (Color.ToArgb fits).</summary>
        Public Property BackgroundColor As Integer
            Get
                Return 背景色
            End Get
            Set(ByVal value As Integer)
                背景色 = value : Invalidate()
            End Set
        End Property

        ''' <summary>The path of the movie last loaded.</summary>
        Public ReadOnly Property Movie As String
            Get
                Return 影片
            End Get
        End Property

        ''' <summary>
        ''' Loads the movie at url into the layer. A movie whose file is there loads at once and
        ''' the player reports ready state 4.
        ''' </summary>
        Public Sub LoadMovie(ByVal layer As Integer, ByVal url As String)
            If Not IO.File.Exists(url) Then Exit Sub
            影片 = url : Invalidate()
            eventMulticaster.OnReadyStateChange(4)
        End Sub

        ''' <summary>Starts the movie; the stand-in has no frames to play.</summary>
        Public Sub Play()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim 颜色 As Color = Color.FromArgb(&HFF000000 Or 背景色)
            e.Graphics.Clear(颜色)
            If 影片 = "" Then Exit Sub
            Dim 名称 As String = 影片.Substring(影片.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
            If 名称.Contains(".") Then 名称 = 名称.Substring(0, 名称.LastIndexOf("."))
            Dim 格式 As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Dim 字色 As Color = If(颜色.GetBrightness < 0.5, Color.White, Color.Black)
            Using 画笔 As New SolidBrush(字色)
                e.Graphics.DrawString(名称, Font, 画笔, ClientRectangle, 格式)
            End Using
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Friend Sub RaiseOnOnReadyStateChange(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_OnReadyStateChangeEvent)
            RaiseEvent OnReadyStateChange(sender, e)
        End Sub

        Friend Sub RaiseOnOnProgress(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_OnProgressEvent)
            RaiseEvent OnProgress(sender, e)
        End Sub

        Friend Sub RaiseOnFSCommand(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_FSCommandEvent)
            RaiseEvent FSCommand(sender, e)
        End Sub

        Friend Sub RaiseOnFlashCall(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_FlashCallEvent)
            RaiseEvent FlashCall(sender, e)
        End Sub
    End Class
End Namespace
