Public Class Frm_Electric
    Inherits System.Windows.Forms.Form

    Public Sub New()
    End Sub
End Class
