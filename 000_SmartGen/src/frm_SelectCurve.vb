''' <summary>Shows the curve tables that a sensor page hands it and returns the one chosen.</summary>
Public Class frm_SelectCurve
    Inherits Form
End Class
