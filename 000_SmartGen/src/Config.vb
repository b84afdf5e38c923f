''' <summary>One register of a configuration block: the value being edited, the value last read from the module, and the default.</summary>
Public Class Config
    Public IndataValue As UInt16
    Public ModValue As UInt16
    Public InitValue As UInt16

    Public Sub New(ByVal init As UInt16)
        InitValue = init
        IndataValue = init
        ModValue = init
    End Sub
End Class
