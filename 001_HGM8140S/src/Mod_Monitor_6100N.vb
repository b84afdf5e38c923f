''' <summary>
''' What the monitoring pages share: the names of the module's flags.
''' </summary>
Public Module Mod_Monitor_6100N

    ''' <summary>
    ''' The names of the eight flags of a group (0 for JianKong1), by bit: the members of that
    ''' group's enum.
    ''' </summary>
    Public Function FlagNames(ByVal group As Integer) As String()
        Dim t As Type = GetType(JianKong).Assembly.GetType(GetType(JianKong).FullName & (group + 1))
        Return [Enum].GetNames(t)
    End Function
End Module
