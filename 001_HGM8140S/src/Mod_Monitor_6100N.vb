''' <summary>
''' What the monitoring pages share: the names of the module's flags and the text of the language.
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

    ''' <summary>The text for SmartGen.Common.Language; English for any language but the two Chinese.</summary>
    Public Function Lang(ByVal str_C As String, ByVal str_TW As String, ByVal str_E As String) As String
        If SmartGen.Common.Language = SmartGen.Common._Language.Simp_Chinese Then
            Return str_C
        ElseIf SmartGen.Common.Language = SmartGen.Common._Language.Trad_Chinese Then
            Return str_TW
        Else
            Return str_E
        End If
    End Function

    ''' <summary>A ListView in Details view with the given column captions and widths.</summary>
    Public Function NewList(ByVal captions() As String, ByVal widths() As Integer) As System.Windows.Forms.ListView
        Dim lv As New System.Windows.Forms.ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .HideSelection = False, .MultiSelect = False}
        For i As Integer = 0 To captions.Length - 1
            lv.Columns.Add(captions(i), widths(i))
        Next
        Return lv
    End Function
End Module
