''' <summary>
''' The module's stored records: Read lists them (the cycle's ReadMoreEventLog_Big), choosing one
''' reads its samples into a table of the twenty readings of
''' enum_MoreEventRecord_Small, Clear empties the store, and Curve plots the table in Frm_ReadLog.
''' </summary>
Public Class Frm_DataAnalysis
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As New Button With {.Location = New Point(10, 10), .Size = New Size(100, 28)}
    Friend WithEvents Button2 As New Button With {.Location = New Point(120, 10), .Size = New Size(100, 28)}
    Friend WithEvents Button3 As New Button With {.Location = New Point(230, 10), .Size = New Size(100, 28)}
    Friend WithEvents Timer1 As New Timer With {.Interval = 200}
    Friend WithEvents ListView1 As ListView = NewList({Lang("序号", "序號", "No."), Lang("类型", "類型", "Type"), Lang("事件", "事件", "Event"), Lang("日期", "日期", "Date"), Lang("时间", "時間", "Time")}, {50, 80, 200, 90, 80})
    ''' <summary>A row per sample, a column per reading after the sample number.</summary>
    Friend ListView2 As ListView = NewList({"No."}, {40})
    Private Clearing As Boolean

    Public Sub New()
        Button1.Text = Lang("读取", "讀取", "Read")
        Button2.Text = Lang("清除", "清除", "Clear")
        Button3.Text = Lang("曲线", "曲線", "Curve")
        ListView1.Location = New Point(10, 46)
        ListView1.Size = New Size(520, 200)
        ListView2.Location = New Point(10, 254)
        ListView2.Size = New Size(900, 300)
        For Each s As String In ReadingNames()
            ListView2.Columns.Add(s, 70)
        Next
        Controls.AddRange({Button1, Button2, Button3, ListView1, ListView2})
    End Sub

    Private Sub Frm_DataAnalysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AddHandler WorkMain_6100N.ReadMoreOverEvent_Small, AddressOf PageRead
    End Sub

    Private Sub Frm_DataAnalysis_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler WorkMain_6100N.ReadMoreOverEvent_Small, AddressOf PageRead
        Timer1.Enabled = False
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ComCmd.ReadMoreEventLog_Big = True
        Timer1.Enabled = True
    End Sub

    ''' <summary>The module asks for its password before it clears; the records are read again afterwards.</summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ComCmd.ClrMoreEventLog = True
        Clearing = True
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ComCmd.ClrMoreEventLog Or ComCmd.ReadMoreEventLog_Big Then Exit Sub
        If Clearing Then
            Clearing = False
            ComCmd.ReadMoreEventLog_Big = True
            Exit Sub
        End If
        Timer1.Enabled = False
        ListView2.Items.Clear()
        Frm_Event.ShowRecords(ListView1)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        ListView2.Items.Clear()
        MoreEventRecord_SmallAddr = EventRecord(ListView1.SelectedIndices(0)).MoreEvent_SmallAddr
        ComCmd.ReadMoreEventLog_Small = True
    End Sub

    ''' <summary>Adds the samples the cycle has read to the table.</summary>
    Private Sub PageRead()
        For Each r As _MoreEventRecord In MoreEventRecord
            Dim row As New ListViewItem(CStr(ListView2.Items.Count + 1))
            For i As Integer = 0 To enum_MoreEventRecord_Small.总数 - 1
                row.SubItems.Add(CStr(GetType(_MoreEventRecord).GetField(CType(i, enum_MoreEventRecord_Small).ToString()).GetValue(r)))
            Next
            ListView2.Items.Add(row)
        Next
    End Sub

    ''' <summary>Opens the curve window on the table: a row per reading, a column per sample.</summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim n As Integer = enum_MoreEventRecord_Small.总数
        Dim data(n - 1, ListView2.Items.Count - 1) As Double
        For k As Integer = 0 To ListView2.Items.Count - 1
            For i As Integer = 0 To n - 1
                data(i, k) = CDbl(ListView2.Items(k).SubItems(i + 1).Text)
            Next
        Next
        Dim f As New Frm_ReadLog()
        f.Tag = data
        f.Show()
    End Sub
End Class
