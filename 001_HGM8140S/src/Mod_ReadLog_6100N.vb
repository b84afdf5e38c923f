''' <summary>
''' The model's part of the curve window Frm_ReadLog: the list of the readings it can plot.
''' </summary>
Public Module Mod_ReadLog_6100N

    ''' <summary>
    ''' Fills the list with the twenty readings of enum_MoreEventRecord_Small, item k naming row k
    ''' of the sample table.
    ''' </summary>
    Public Sub Add_Item(ByVal lv As System.Windows.Forms.ListView)
        lv.Items.Clear()
        For i As Integer = 0 To enum_MoreEventRecord_Small.总数 - 1
            lv.Items.Add(CType(i, enum_MoreEventRecord_Small).ToString())
        Next
    End Sub
End Module
