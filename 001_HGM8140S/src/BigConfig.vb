Option Strict Off
''' <summary>
''' One block of configuration registers: its address in the module, and a Config for each
''' register holding the value being edited, the value last read from the module and the default.
''' </summary>
Public Class BigConfig
    Public Name As String
    Public Address As Integer
    Public Length As Integer
    Public ConfigList As New List(Of SmartGen.Config)

    Public Sub New(ByVal init() As UInt16, ByVal _Address As Integer, ByVal _Length As Integer, ByVal _Name As String)
        Name = _Name
        Address = _Address
        Length = _Length
        For i As Integer = 0 To _Length - 1
            ConfigList.Add(New SmartGen.Config(init(i)))
        Next
    End Sub

    ''' <summary>Reads the block from the module into ModValue; False when the exchange fails.</summary>
    Public Function ReadModValue() As Boolean
        If Common_6100N.ReadWriteData(ModAddr, 3, Address, Length, 0, -1) = False Then Return False
        For i As Integer = 0 To Length - 1
            ConfigList(i).ModValue = Define_6100N.InData(i)
        Next
        Return True
    End Function
End Class
