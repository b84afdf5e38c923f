''' <summary>
''' The generator's electrical readings of the last poll: each row a Monitor word with its
''' decimals and unit.
''' </summary>
Public Class Frm_Electric
    Inherits System.Windows.Forms.Form

    ''' <summary>Monitor offset, decimals, signed, unit, caption C, TW, E.</summary>
    Private Shared ReadOnly Rows(,) As Object = {
        {Monitor.发电UA, 0, False, "V", "A相电压", "A相電壓", "Phase A Volt."},
        {Monitor.发电UB, 0, False, "V", "B相电压", "B相電壓", "Phase B Volt."},
        {Monitor.发电UC, 0, False, "V", "C相电压", "C相電壓", "Phase C Volt."},
        {Monitor.发电UAB, 0, False, "V", "AB线电压", "AB線電壓", "Line AB Volt."},
        {Monitor.发电UBC, 0, False, "V", "BC线电压", "BC線電壓", "Line BC Volt."},
        {Monitor.发电UCA, 0, False, "V", "CA线电压", "CA線電壓", "Line CA Volt."},
        {Monitor.发电频率, 2, False, "Hz", "频率", "頻率", "Frequency"},
        {Monitor.A相电流, 1, False, "A", "A相电流", "A相電流", "Phase A Current"},
        {Monitor.B相电流, 1, False, "A", "B相电流", "B相電流", "Phase B Current"},
        {Monitor.C相电流, 1, False, "A", "C相电流", "C相電流", "Phase C Current"},
        {Monitor.有功功率, 1, True, "kW", "总有功功率", "總有功功率", "Total Active Power"},
        {Monitor.A相有功功率, 1, True, "kW", "A相有功功率", "A相有功功率", "Phase A Active Power"},
        {Monitor.B相有功功率, 1, True, "kW", "B相有功功率", "B相有功功率", "Phase B Active Power"},
        {Monitor.C相有功功率, 1, True, "kW", "C相有功功率", "C相有功功率", "Phase C Active Power"},
        {Monitor.无功功率, 1, True, "kvar", "总无功功率", "總無功功率", "Total Reactive Power"},
        {Monitor.A相无功功率, 1, True, "kvar", "A相无功功率", "A相無功功率", "Phase A Reactive Power"},
        {Monitor.B相无功功率, 1, True, "kvar", "B相无功功率", "B相無功功率", "Phase B Reactive Power"},
        {Monitor.C相无功功率, 1, True, "kvar", "C相无功功率", "C相無功功率", "Phase C Reactive Power"},
        {Monitor.视在功率, 1, False, "kVA", "总视在功率", "總視在功率", "Total Apparent Power"},
        {Monitor.A相视在功率, 1, False, "kVA", "A相视在功率", "A相視在功率", "Phase A Apparent Power"},
        {Monitor.B相视在功率, 1, False, "kVA", "B相视在功率", "B相視在功率", "Phase B Apparent Power"},
        {Monitor.C相视在功率, 1, False, "kVA", "C相视在功率", "C相視在功率", "Phase C Apparent Power"},
        {Monitor.功率因数, 2, True, "", "平均功率因数", "平均功率因數", "Average Power Factor"},
        {Monitor.A相功率因数, 2, True, "", "A相功率因数", "A相功率因數", "Phase A Power Factor"},
        {Monitor.B相功率因数, 2, True, "", "B相功率因数", "B相功率因數", "Phase B Power Factor"},
        {Monitor.C相功率因数, 2, True, "", "C相功率因数", "C相功率因數", "Phase C Power Factor"},
        {Monitor.发电UA相位, 1, False, "°", "A相相位角", "A相相位角", "Phase A Angle"},
        {Monitor.发电UB相位, 1, False, "°", "B相相位角", "B相相位角", "Phase B Angle"},
        {Monitor.发电UC相位, 1, False, "°", "C相相位角", "C相相位角", "Phase C Angle"},
        {Monitor.负载输出百分比, 0, False, "%", "负载输出百分比", "負載輸出百分比", "Load Output"}}

    ''' <summary>
    ''' Ticks every 500 ms and refreshes every row from RealTimeData, whether or not a new poll has
    ''' arrived in between.
    ''' </summary>
    Friend WithEvents Timer1 As New Timer With {.Interval = 500}
    Friend ListView1 As ListView = NewList({Lang("名称", "名稱", "Item"), Lang("数值", "數值", "Value")}, {220, 160})

    Public Sub New()
        ListView1.Location = New Point(10, 10)
        ListView1.Size = New Size(400, 520)
        For i As Integer = 0 To Rows.GetLength(0) - 1
            ' Rows are added in table order, so list item i always shows Rows(i, ...). The empty
            ' second cell creates SubItems(1), which the tick writes the value into; without it
            ' the first tick would fail.
            ListView1.Items.Add(Lang(Rows(i, 4), Rows(i, 5), Rows(i, 6))).SubItems.Add("")
        Next
        Controls.Add(ListView1)
    End Sub

    ''' <summary>The word of RealTimeData at the offset, with its decimals and unit: 5000 with 2 and Hz gives "50.00 Hz".</summary>
    Private Shared Function ValueText(ByVal offset As Integer, ByVal points As Integer, ByVal signed As Boolean, ByVal unit As String) As String
        ' Signed rows pass the word through Cint16 before widening to Double; unsigned rows widen
        ' the word as it is.
        Dim v As Double = If(signed, CDbl(Cint16(RealTimeData(offset))), CDbl(RealTimeData(offset)))
        ' The pattern has as many zeros after the point as the row has decimals. With 2 decimals,
        ' signed, a word of 98 gives "0.98" and no unit. With 0 decimals, 230 and "V" give "230
        ' V". An empty unit adds no trailing space.
        Return Format(v / 10 ^ points, "0" & If(points > 0, "." & New String("0"c, points), "")) & If(unit = "", "", " " & unit)
    End Function

    ''' <summary>
    ''' Requests monitor data from the cycle with the same count the other live pages set; closing
    ''' the page withdraws the request.
    ''' </summary>
    Private Sub Frm_Electric_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ComCmd.ReadMonitorData = True
        Define_6100N.ReadModdataCount = 6
        Timer1.Enabled = True
    End Sub

    Private Sub Frm_Electric_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The timer stops before the request is withdrawn, so no tick runs after the page has
        ' given up the data.
        Timer1.Enabled = False
        ComCmd.ReadMonitorData = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        For i As Integer = 0 To Rows.GetLength(0) - 1
            ' Rows is an Object table, so offset, decimals, signed and unit are converted to the
            ' parameter types at call time.
            ListView1.Items(i).SubItems(1).Text = ValueText(Rows(i, 0), Rows(i, 1), Rows(i, 2), Rows(i, 3))
        Next
    End Sub
End Class
