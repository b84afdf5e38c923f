''' <summary>
''' The mains entries that Monitor holds (市电状态, 市电状态延时) as the last poll read them; the
''' register map holds no mains setting. Like the other live pages it asks the cycle for monitor
''' data while it is open.
''' </summary>
Public Class Frm_Mains
    Inherits Form

    Private ReadOnly Members() As Monitor = {Monitor.市电状态, Monitor.市电状态延时}
    Friend ReadOnly Values() As Label = {New Label With {.AutoSize = True}, New Label With {.AutoSize = True}}
    Private Table As New TableLayoutPanel With {.AutoSize = True}
    Private WithEvents Timer1 As New Timer With {.Interval = 1000}

    Public Sub New()
        For i As Integer = 0 To Members.Length - 1
            Table.Controls.Add(New Label With {.Text = Members(i).ToString, .AutoSize = True}, 0, i)
            Table.Controls.Add(Values(i), 1, i)
        Next
        Controls.Add(Table)
    End Sub

    Private Sub Frm_Mains_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ComCmd.ReadMonitorData = True
        Define_6100N.ReadModdataCount = 6
        ShowValues()
        Timer1.Enabled = True
    End Sub

    Private Sub Frm_Mains_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
        ComCmd.ReadMonitorData = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ShowValues()
    End Sub

    Private Sub ShowValues()
        For i As Integer = 0 To Members.Length - 1
            Values(i).Text = RealTimeData(Members(i)).ToString
        Next
    End Sub
End Class
