''' <summary>Conversions and formatting of the raw 16-bit words the module sends.</summary>
Public Class SharedFun

    ''' <summary>True when bit n (0 to 7) of b is set.</summary>
    Public Shared Function BitByteN(ByVal b As Byte, ByVal n As Byte) As Boolean
        Return ((b >> n) And 1) = 1
    End Function

    ''' <summary>The word read as a signed 16-bit number: 65535 gives -1.</summary>
    Public Shared Function Cint16(ByVal v As Long) As Int16
        Return CShort(If((v And &HFFFF) > 32767, (v And &HFFFF) - 65536, v And &HFFFF))
    End Function

    ''' <summary>The signed number as the word that holds it: -1 gives 65535.</summary>
    Public Shared Function Cuint16(ByVal v As Long) As UInt16
        Return CUShort(v And &HFFFF)
    End Function

    ''' <summary>A reading with the given number of decimals: 2305 with 1 gives "230.5".</summary>
    Public Shared Function GetMonitorValue(ByVal v As UInt16, ByVal points As Integer) As String
        Return Format(v / 10 ^ points, "0" & If(points > 0, "." & New String("0"c, points), ""))
    End Function

    ''' <summary>A signed temperature in ℃ with the given number of decimals.</summary>
    Public Shared Function GetTempValue(ByVal v As UInt16, ByVal points As Integer) As String
        Return Format(Cint16(v) / 10 ^ points, "0" & If(points > 0, "." & New String("0"c, points), "")) & " ℃"
    End Function

    ''' <summary>A pressure in Bar: the word holds tenths, and points adds decimals beyond them.</summary>
    Public Shared Function GetPressValue(ByVal v As UInt16, ByVal points As Integer) As String
        Return GetMonitorValue(v, points + 1) & " Bar"
    End Function

    Public Shared Function GetFlowValue(ByVal v As UInt16) As String
        Return v & " L/S"
    End Function

    Public Shared Function GetLevelValue(ByVal v As UInt16) As String
        Return v & " L"
    End Function
End Class
