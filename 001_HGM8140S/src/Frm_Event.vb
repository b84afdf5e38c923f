Public Class Frm_Event
    Inherits System.Windows.Forms.Form

    Public Sub New()
    End Sub
End Class
