' Stand-in for the skin library SkinForm (CCWin), which no registry serves: only the base form
' SkinForm.CCWin.MainForm that 19 forms of 004 inherit. The skin library draws its own frame, so the
' window itself is borderless; every form drags itself and carries its own close button.
Namespace SkinForm.CCWin
    Public Class MainForm
        Inherits System.Windows.Forms.Form

        Public Sub New()
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        End Sub
    End Class
End Namespace
