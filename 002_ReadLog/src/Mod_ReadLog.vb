''' <summary>
''' The opened log and the tables Frm_ReadLog shows it with: the quantities that can be plotted,
''' the names of the alarm bits and the list each alarm bit is shown in.
''' </summary>
Module Mod_ReadLog
    ''' <summary>One row per record, one column per 16-bit word of the record (285 words).</summary>
    Public DisplayData(,) As Double
    ''' <summary>Words 0..46 of the clicked record; the alarm bits are in words 1..34.</summary>
    Public BitData() As UShort
    ''' <summary>The names shown in each alarm list after the last click, for the comparison on the next one.</summary>
    Public ActionStr(5, 50) As String
    ''' <summary>The list (0..4, ListBox1..ListBox5) that each of the 544 alarm bits is shown in.</summary>
    Public ActionType(543) As Byte
    ''' <summary>Model name (0) and settings of the log's controller.</summary>
    Public InitValue(2) As String
    ''' <summary>Name of bit n Mod 16 of word n \ 16, for n = 16 .. 559, in the current language.</summary>
    Private ActionName(35 * 16 - 1) As String

    ''' <summary>The quantities LoadValue shows, in its order, and the words it reads them from.</summary>
    Private ReadOnly ItemWord() As Integer = {55, 56, 57, 58, 59, 60, 64, 75, 76, 77, 78, 79, 80, 84, 95, 96, 97,
        109, 117, 125, 130, 141, 142, 143, 149, 151, 153, 157, 159}
    Private ReadOnly ItemName_C() As String = {"市电UAB", "市电UBC", "市电UCA", "市电UA", "市电UB", "市电UC", "市电频率",
        "发电UAB", "发电UBC", "发电UCA", "发电UA", "发电UB", "发电UC", "发电频率", "A相电流", "B相电流", "C相电流",
        "有功功率", "无功功率", "视在功率", "功率因数", "转速", "电池电压", "充电机电压", "水温", "油压", "液位",
        "可编程传感器1", "可编程传感器2"}
    Private ReadOnly ItemName_TW() As String = {"市電UAB", "市電UBC", "市電UCA", "市電UA", "市電UB", "市電UC", "市電頻率",
        "發電UAB", "發電UBC", "發電UCA", "發電UA", "發電UB", "發電UC", "發電頻率", "A相電流", "B相電流", "C相電流",
        "有功功率", "無功功率", "視在功率", "功率因數", "轉速", "電池電壓", "充電機電壓", "水溫", "油壓", "液位",
        "可編程傳感器1", "可編程傳感器2"}
    Private ReadOnly ItemName_E() As String = {"Mains UAB", "Mains UBC", "Mains UCA", "Mains UA", "Mains UB", "Mains UC", "Mains Freq",
        "Gen UAB", "Gen UBC", "Gen UCA", "Gen UA", "Gen UB", "Gen UC", "Gen Freq", "Current A", "Current B", "Current C",
        "Active Power", "Reactive Power", "Apparent Power", "Power Factor", "Speed", "Battery Volt", "Charger Volt",
        "Water Temp", "Oil Pressure", "Fuel Level", "Prog. Sensor 1", "Prog. Sensor 2"}

    ''' <summary>True when bit (0..15) of word row of the clicked record is set.</summary>
    Public Function BitDataN(ByVal row As Integer, ByVal bit As Integer) As Boolean
        Return ((BitData(row) >> bit) And 1) = 1
    End Function

    Public Function GetActionName(ByVal n As Integer) As String
        Return ActionName(n)
    End Function

    ''' <summary>Names each alarm bit in the current language by the word and the bit that hold it.</summary>
    Public Sub AlarmName()
        For n As Integer = 16 To UBound(ActionName)
            If My.Settings.Language = 0 Then
                ActionName(n) = "第" & n \ 16 & "字第" & n Mod 16 & "位报警"
            ElseIf My.Settings.Language = 2 Then
                ActionName(n) = "第" & n \ 16 & "字第" & n Mod 16 & "位報警"
            Else
                ActionName(n) = "Alarm word " & n \ 16 & " bit " & n Mod 16
            End If
        Next
    End Sub

    ''' <summary>Sorts the alarm bits into the five lists by the word that holds them: words 1..7 to
    ''' the first list, 8..14 to the second, 15..21, 22..28 and 29..34 to the others.</summary>
    Public Sub HGM_Action_Init()
        For i As Integer = 0 To UBound(ActionType)
            ActionType(i) = (i \ 16) \ 7
        Next
    End Sub

    ''' <summary>Lists the records of the opened log in Frm_ReadLog.lstData: number and time.</summary>
    Public Sub SetValue()
        Frm_ReadLog.lstData.Items.Clear()
        For i As Integer = 0 To DisplayData.GetLength(0) - 1
            Frm_ReadLog.lstData.Items.Add(Format(i + 1, "0000") & "  20" & Format(DisplayData(i, 225) Mod 100, "00") & "-" &
                Format(DisplayData(i, 226) Mod 100, "00") & "-" & Format(DisplayData(i, 227), "00") & " " &
                Format(DisplayData(i, 229), "00") & ":" & Format(DisplayData(i, 230), "00") & ":" & Format(DisplayData(i, 231), "00"))
        Next
    End Sub

    ''' <summary>Fills the list with the quantities in the current language; each item's Tag names its word.</summary>
    Public Sub Add_Item(ByVal lv As ListView)
        Dim names() As String = If(My.Settings.Language = 0, ItemName_C, If(My.Settings.Language = 2, ItemName_TW, ItemName_E))
        lv.Items.Clear()
        For k As Integer = 0 To ItemWord.Length - 1
            lv.Items.Add(New ListViewItem(names(k)) With {.Tag = New Item_Info With {.ArrItem_Index = ItemWord(k)}})
        Next
    End Sub
End Module

''' <summary>What a ListView1 item plots: the word of the record it reads.</summary>
Public Class Item_Info
    Public ArrItem_Index As Integer
End Class
