' Stand-in for ShockwaveFlashObjects._IShockwaveFlashEvents, the event interface of the Shockwave
' Flash ActiveX player (no COM and no Flash player here). The player stand-in,
' AxShockwaveFlashObjects.AxShockwaveFlash, calls it through 003's AxShockwaveFlashEventMulticaster.
Namespace ShockwaveFlashObjects
    Public Interface _IShockwaveFlashEvents
        Sub OnReadyStateChange(ByVal newState As Integer)
        Sub OnProgress(ByVal percentDone As Integer)
        Sub FSCommand(ByVal command As String, ByVal args As String)
        Sub FlashCall(ByVal request As String)
    End Interface
End Namespace
