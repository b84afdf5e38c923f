Public Class Frm_TimeAdjust
    Inherits System.Windows.Forms.Form

    Public Sub New()
    End Sub
End Class
