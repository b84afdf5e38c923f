''' <summary>
''' The model's part of the curve window Frm_ReadLog: the list of the readings it can plot.
''' </summary>
Public Module Mod_ReadLog_6100N

    ''' <summary>
    ''' The names of the twenty readings of enum_MoreEventRecord_Small in the current language: the
    ''' member names, their traditional spelling, or English.
    ''' </summary>
    Public Function ReadingNames() As String()
        Dim names(enum_MoreEventRecord_Small.总数 - 1) As String
        For i As Integer = 0 To names.Length - 1
            Dim c As String = CType(i, enum_MoreEventRecord_Small).ToString()
            Dim tw As String = c
            For k As Integer = 0 To 5
                tw = tw.Replace("发电频转压传"(k), "發電頻轉壓傳"(k))
            Next
            Dim e As String = If(i < enum_MoreEventRecord_Small.传感器1, {"Gen UA", "Gen UB", "Gen UC", "Gen UAB", "Gen UBC", "Gen UCA", "Gen Freq.", "Current A", "Current B", "Current C", "Speed", "Battery Volt.", "Active Power"}(i), "Sensor " & (i - enum_MoreEventRecord_Small.传感器1 + 1))
            names(i) = Lang(c, tw, e)
        Next
        Return names
    End Function

    ''' <summary>
    ''' Fills the list with the twenty readings, item k naming row k of the sample table.
    ''' </summary>
    Public Sub Add_Item(ByVal lv As System.Windows.Forms.ListView)
        lv.Items.Clear()
        For Each s As String In ReadingNames()
            lv.Items.Add(s)
        Next
    End Sub
End Module
