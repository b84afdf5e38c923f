''' <summary>
''' The module's clock and accumulated run time, starts and energy, shown from each poll and
''' written through JZDataBuf and the cycle's WriteJZData step, which asks for the module's
''' password first. The module counts years from 2000, as in its event records.
''' </summary>
Public Class Frm_TimeAdjust
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As New Timer With {.Interval = 500}
    Friend GroupBox1 As New GroupBox With {.Location = New Point(10, 10), .Size = New Size(460, 110)}
    Friend GroupBox2 As New GroupBox With {.Location = New Point(10, 130), .Size = New Size(460, 150)}
    ''' <summary>Label1–4 captions; Label5–8 the module's clock, run time, starts and energy.</summary>
    Friend Label1 As New Label With {.Location = New Point(10, 24), .Size = New Size(100, 18)}
    Friend Label2 As New Label With {.Location = New Point(10, 24), .Size = New Size(100, 18)}
    Friend Label3 As New Label With {.Location = New Point(10, 54), .Size = New Size(100, 18)}
    Friend Label4 As New Label With {.Location = New Point(10, 84), .Size = New Size(100, 18)}
    Friend Label5 As New Label With {.Location = New Point(115, 24), .Size = New Size(150, 18)}
    Friend Label6 As New Label With {.Location = New Point(115, 24), .Size = New Size(150, 18)}
    Friend Label7 As New Label With {.Location = New Point(115, 54), .Size = New Size(150, 18)}
    Friend Label8 As New Label With {.Location = New Point(115, 84), .Size = New Size(150, 18)}
    Friend DateTimePicker1 As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "yyyy-MM-dd HH:mm:ss", .Location = New Point(10, 50), .Size = New Size(180, 22)}
    Friend WithEvents Button1 As New Button With {.Location = New Point(200, 48), .Size = New Size(110, 26)}
    Friend WithEvents Button2 As New Button With {.Location = New Point(320, 48), .Size = New Size(130, 26)}
    Friend WithEvents Button3 As New Button With {.Location = New Point(320, 114), .Size = New Size(130, 26)}
    ''' <summary>Run hours and minutes, starts and energy (kWh) to write.</summary>
    Friend NumericUpDown1 As New NumericUpDown With {.Maximum = UInt32.MaxValue, .Location = New Point(270, 21), .Size = New Size(90, 22)}
    ''' <summary>
    ''' The minutes box is capped at 59, so filling it from the module has to clamp the value.
    ''' </summary>
    Friend NumericUpDown2 As New NumericUpDown With {.Maximum = 59, .Location = New Point(370, 21), .Size = New Size(45, 22)}
    Friend NumericUpDown3 As New NumericUpDown With {.Maximum = UInt32.MaxValue, .Location = New Point(270, 51), .Size = New Size(90, 22)}
    Friend NumericUpDown4 As New NumericUpDown With {.Maximum = UInt32.MaxValue, .Location = New Point(270, 81), .Size = New Size(90, 22)}
    ''' <summary>
    ''' Set after the first good poll, so later ticks refresh the labels but leave the user's edits
    ''' in the boxes.
    ''' </summary>
    Private Filled As Boolean

    Public Sub New()
        GroupBox1.Controls.AddRange({Label1, Label5, DateTimePicker1, Button1, Button2})
        GroupBox2.Controls.AddRange({Label2, Label3, Label4, Label6, Label7, Label8, NumericUpDown1, NumericUpDown2, NumericUpDown3, NumericUpDown4, Button3})
        Controls.AddRange({GroupBox1, GroupBox2})

        GroupBox1.Text = Lang("日期/时间", "日期/時間", "Date/Time")
        GroupBox2.Text = Lang("累计数据", "累計數據", "Accumulation")
        Label1.Text = Lang("模块时间", "模塊時間", "Module Time")
        Label2.Text = Lang("累计运行", "累計運行", "Run Time")
        Label3.Text = Lang("累计开机次数", "累計開機次數", "Starts")
        Label4.Text = Lang("累计电能", "累計電能", "Energy")
        Button1.Text = Lang("设置", "設置", "Set")
        Button2.Text = Lang("同步电脑时间", "同步電腦時間", "Set PC Time")
        Button3.Text = Lang("设置", "設置", "Set")
    End Sub

    Private Sub Frm_TimeAdjust_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The picker starts at the PC clock; the module's own clock is shown in Label5.
        DateTimePicker1.Value = Now
        ' Monitor data must be polled while the page is open, because the labels and the boxes
        ' read from RealTimeData.
        ComCmd.ReadMonitorData = True
        Define_6100N.ReadModdataCount = 6
        Timer1.Enabled = True
    End Sub

    Private Sub Frm_TimeAdjust_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
        ComCmd.ReadMonitorData = False
    End Sub

    Private Function Word(ByVal offset As Integer) As UInt16
        ' Returns the word at that offset as an unsigned 16-bit value.
        Return RealTimeData(offset)
    End Function

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The clock words are read relative to AddrAdjustDateTime, and 2000 is added to the year
        ' word.
        Dim t As Integer = AddrAdjustDateTime
        Label5.Text = Format(2000 + Word(t + AdjustDateTime.控制器时间年), "0000") & "-" & Format(Word(t + AdjustDateTime.控制器时间月), "00") & "-" & Format(Word(t + AdjustDateTime.控制器时间日), "00") & " " & _
            Format(Word(t + AdjustDateTime.控制器时间时), "00") & ":" & Format(Word(t + AdjustDateTime.控制器时间分), "00") & ":" & Format(Word(t + AdjustDateTime.控制器时间秒), "00")
        ' The high word is multiplied by 65536L, so the sum is computed as a Long. High 1 and low
        ' 10 give 65546 hours.
        Dim hours As Long = Word(Monitor.油机运行累计小时高位) * 65536L + Word(Monitor.油机运行累计小时低位)
        Dim starts As Long = Word(Monitor.累计开机次数高位) * 65536L + Word(Monitor.累计开机次数低位)
        Dim energy As Long = Word(Monitor.累计电能高位) * 65536L + Word(Monitor.累计电能低位)
        Label6.Text = hours & " h " & Word(Monitor.油机运行累计分钟) & " min"
        Label7.Text = CStr(starts)
        Label8.Text = energy & " kWh"
        ' The boxes start from the module's values once the first poll has been shown.
        If Not Filled And Not ComData_Err Then
            Filled = True
            ' The largest possible value, 65535 * 65536 + 65535 = 4294967295, equals the box's
            ' Maximum of UInt32.MaxValue, so assigning it cannot go out of range.
            NumericUpDown1.Value = hours
            ' Setting a NumericUpDown value above its Maximum throws, so minutes above 59 are
            ' shown as 59.
            NumericUpDown2.Value = Math.Min(Word(Monitor.油机运行累计分钟), 59)
            NumericUpDown3.Value = starts
            NumericUpDown4.Value = energy
        End If
    End Sub

    ''' <summary>Writes the clock as the seven consecutive AdjustDateTime words from AddrAdjustDateTime.</summary>
    Private Sub WriteClock(ByVal d As Date)
        ' The order must match the AdjustDateTime words. DayOfWeek counts Sunday as 0, and the
        ' year is stored as an offset from 2000.
        JZDataBuf = New Int64() {d.Year - 2000, d.Month, d.Day, d.DayOfWeek, d.Hour, d.Minute, d.Second}
        ' With WriteJZDataArr False, the buffer goes out as consecutive words starting at the
        ' address given in WriteJZData. The mode is set before the address.
        ComCmd.WriteJZDataArr = False
        ComCmd.WriteJZData = AddrAdjustDateTime
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        WriteClock(DateTimePicker1.Value)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        WriteClock(Now)
    End Sub

    ''' <summary>Writes run time (seconds to 0), starts and energy, each word to its Monitor offset.</summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The Decimal values of the boxes are converted to Long so they can be split into 16-bit
        ' words.
        Dim h As Long = NumericUpDown1.Value, n As Long = NumericUpDown3.Value, w As Long = NumericUpDown4.Value
        ' Each 32-bit count is split into high and low words: 70000 hours gives 1 and 4464. The
        ' seconds word is written as 0.
        JZDataBuf = New Int64() {h >> 16, h And &HFFFF, NumericUpDown2.Value, 0, n >> 16, n And &HFFFF, w >> 16, w And &HFFFF}
        ' This address list pairs index by index with JZDataBuf, so both arrays must keep the same
        ' order and length.
        JZDataAddrBuf = New Int64() {Monitor.油机运行累计小时高位, Monitor.油机运行累计小时低位, Monitor.油机运行累计分钟, Monitor.油机运行累计秒种,
                                     Monitor.累计开机次数高位, Monitor.累计开机次数低位, Monitor.累计电能高位, Monitor.累计电能低位}
        ' With WriteJZDataArr True, each word is written to its own address from JZDataAddrBuf.
        ' WriteJZData is set last, to the first address.
        ComCmd.WriteJZDataArr = True
        ComCmd.WriteJZData = JZDataAddrBuf(0)
    End Sub
End Class
