Public Class Frm_DataAnalysis
    Inherits System.Windows.Forms.Form

    Public Sub New()
    End Sub
End Class
