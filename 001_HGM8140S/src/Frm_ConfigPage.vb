''' <summary>
''' The shared settings page: one row per Config enum member of its block.
''' </summary>
Public Class Frm_ConfigPage
    Inherits Form
End Class
