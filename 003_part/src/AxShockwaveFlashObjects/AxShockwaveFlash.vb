' Carries events from the Flash COM control into .NET. The multicaster implements the COM event
' interface. Each callback packs its arguments into one of the small event classes and hands that
' object to the owning AxShockwaveFlash through a Raise method, passing the owner as sender. The
' delegates give the handler signatures for those objects. The owner must be supplied at
' construction, because every callback uses it.
Imports ShockwaveFlashObjects

Namespace AxShockwaveFlashObjects
''' <summary>
''' Holds the ready state reported by the control, unchanged.
''' </summary>
Public Class _IShockwaveFlashEvents_OnReadyStateChangeEvent
    Public newState As Integer

    Public Sub New(ByVal newState As Integer)
        Me.newState = newState
    End Sub
End Class

Public Class _IShockwaveFlashEvents_OnProgressEvent
    Public percentDone As Integer

    Public Sub New(ByVal percentDone As Integer)
        Me.percentDone = percentDone
    End Sub
End Class

''' <summary>
''' Both strings are kept exactly as the control sends them. Nothing here parses them or checks them
''' for null.
''' </summary>
Public Class _IShockwaveFlashEvents_FSCommandEvent
    Public command As String
    Public args As String

    Public Sub New(ByVal command As String, ByVal args As String)
        Me.command = command
        Me.args = args
    End Sub
End Class

Public Class _IShockwaveFlashEvents_FlashCallEvent
    Public request As String

    Public Sub New(ByVal request As String)
        Me.request = request
    End Sub
End Class

''' <summary>
''' ClassInterfaceType.None keeps COM interop from generating a class interface, so COM sees only
''' the implemented event interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> Public Class AxShockwaveFlashEventMulticaster
    Inherits System.Object
    Implements ShockwaveFlashObjects._IShockwaveFlashEvents

    ''' <summary>
    ''' Set once in the constructor and used as both target and sender for each forwarded event. A
    ''' null value would fail on the first callback.
    ''' </summary>
    Private parent As AxShockwaveFlash

    Public Sub New(ByVal parent As AxShockwaveFlash)
        MyBase.New()
        Me.parent = parent
    End Sub

    Public Overridable Sub OnReadyStateChange(ByVal newState As Integer) Implements ShockwaveFlashObjects._IShockwaveFlashEvents.OnReadyStateChange
        Dim args As _IShockwaveFlashEvents_OnReadyStateChangeEvent = New _IShockwaveFlashEvents_OnReadyStateChangeEvent(newState)
        ' The sender is the owning control rather than this multicaster, so handlers see the
        ' control itself.
        Me.parent.RaiseOnOnReadyStateChange(Me.parent, args)
    End Sub

    Public Overridable Sub OnProgress(ByVal percentDone As Integer) Implements ShockwaveFlashObjects._IShockwaveFlashEvents.OnProgress
        Dim args As _IShockwaveFlashEvents_OnProgressEvent = New _IShockwaveFlashEvents_OnProgressEvent(percentDone)
        Me.parent.RaiseOnOnProgress(Me.parent, args)
    End Sub

    Public Overridable Sub FSCommand(ByVal command As String, ByVal args As String) Implements ShockwaveFlashObjects._IShockwaveFlashEvents.FSCommand
        Dim e As _IShockwaveFlashEvents_FSCommandEvent = New _IShockwaveFlashEvents_FSCommandEvent(command, args)
        Me.parent.RaiseOnFSCommand(Me.parent, e)
    End Sub

    Public Overridable Sub FlashCall(ByVal request As String) Implements ShockwaveFlashObjects._IShockwaveFlashEvents.FlashCall
        Dim e As _IShockwaveFlashEvents_FlashCallEvent = New _IShockwaveFlashEvents_FlashCallEvent(request)
        Me.parent.RaiseOnFlashCall(Me.parent, e)
    End Sub

End Class
' Event delegates
Public Delegate Sub _IShockwaveFlashEvents_OnReadyStateChangeEventHandler(ByVal sender As System.Object, ByVal e As _IShockwaveFlashEvents_OnReadyStateChangeEvent)
''' <summary>
''' Each delegate's argument type matches the event class that the multicaster builds for the same
''' callback.
''' </summary>
Public Delegate Sub _IShockwaveFlashEvents_OnProgressEventHandler(ByVal sender As System.Object, ByVal e As _IShockwaveFlashEvents_OnProgressEvent)
Public Delegate Sub _IShockwaveFlashEvents_FSCommandEventHandler(ByVal sender As System.Object, ByVal e As _IShockwaveFlashEvents_FSCommandEvent)
Public Delegate Sub _IShockwaveFlashEvents_FlashCallEventHandler(ByVal sender As System.Object, ByVal e As _IShockwaveFlashEvents_FlashCallEvent)
End Namespace
