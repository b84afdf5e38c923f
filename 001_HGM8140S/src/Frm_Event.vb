''' <summary>
''' The module's event log: Read and Clear hand their command to the cycle (which reports the
''' outcome with the info_Text messages), and once it is done the page lists EventRecord, newest
''' first as the link fills it.
''' </summary>
Public Class Frm_Event
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As New Button With {.Location = New Point(10, 10), .Size = New Size(100, 28)}
    Friend WithEvents Button2 As New Button With {.Location = New Point(120, 10), .Size = New Size(100, 28)}
    Friend WithEvents Timer1 As New Timer With {.Interval = 200}
    Private Clearing As Boolean
    Friend ListView1 As ListView = NewList({Lang("序号", "序號", "No."), Lang("类型", "類型", "Type"), Lang("事件", "事件", "Event"), Lang("日期", "日期", "Date"), Lang("时间", "時間", "Time")}, {50, 120, 220, 100, 100})

    Public Sub New()
        Button1.Text = Lang("读取", "讀取", "Read")
        Button2.Text = Lang("清除", "清除", "Clear")
        ListView1.Location = New Point(10, 46)
        ListView1.Size = New Size(620, 500)
        Controls.AddRange({Button1, Button2, ListView1})
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ComCmd.ReadEventLog = True
        Timer1.Enabled = True
    End Sub

    ''' <summary>The module asks for its password before it clears; the log is read again afterwards.</summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ComCmd.ClrEventLog = True
        Clearing = True
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ComCmd.ClrEventLog Or ComCmd.ReadEventLog Then Exit Sub
        If Clearing Then
            Clearing = False
            ComCmd.ReadEventLog = True
            Exit Sub
        End If
        Timer1.Enabled = False
        ShowRecords(ListView1)
    End Sub

    ''' <summary>Lists EventRecord in list, a row a record; Frm_DataAnalysis lists its records the same way.</summary>
    Friend Shared Sub ShowRecords(ByVal list As ListView)
        list.Items.Clear()
        If EventRecord Is Nothing Then Exit Sub
        For i As Integer = 0 To EventRecord.Length - 1
            With EventRecord(i)
                list.Items.Add(New ListViewItem({CStr(i + 1), .EventType, .EventItem, .EventDate, .EventTime}))
            End With
        Next
    End Sub
End Class
