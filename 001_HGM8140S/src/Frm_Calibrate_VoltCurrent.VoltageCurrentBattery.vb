' Drives a calibration panel for the generator phase voltages, the phase currents, seven resistive
' sensor inputs and two DC voltages. On each timer tick it copies raw readings from RealTimeData
' into RValue and coefficients from JZSJData into RXishu, fills the labels, and passes each shown
' value with its target box to DisplayText. The click handlers use those stored values to derive a
' new coefficient as target times coefficient over reading. A handler range-checks the result,
' places it in JZDataBuf and queues the write by setting ComCmd.WriteJZData to the coefficient's
' Adjust offset plus Addr_Adjust_1081. The reset handlers instead fill a whole group with 1000,
' and every handler returns at once while ComCmd.WriteJZData is above zero.
Imports SmartGen

Partial Public Class Frm_Calibrate_VoltCurrent
    Inherits System.Windows.Forms.Form

#Region "结构体"
    ''' <summary>
    ''' Raw readings from the latest tick. The calibration handlers compute from these rather than
    ''' reading again, so a coefficient is derived from the same raw value the labels were built
    ''' from.
    ''' </summary>
    Private RValue As ReadValue
    ''' <summary>
    ''' Coefficients read back from JZSJData on the latest tick. Each calibration formula multiplies
    ''' by one of them, so a new coefficient is always relative to the one the device holds now.
    ''' </summary>
    Private RXishu As ReadXishu

    ''' <summary>
    ''' The last ModValue seen for each of the seven sensor channels, compared on every tick to
    ''' detect a change of sensor type.
    ''' </summary>
    Private FlexCureType() As UShort
    ''' <summary>
    ''' Target input boxes for sensors 0 to 6, indexed the same way as RValue.SensorD and
    ''' FlexCureType.
    ''' </summary>
    Private NumericUpDownArr() As NumericUpDown

#End Region

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NumericUpDown14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown17 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown19 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown16 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox


#Region "定时器"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' When communication is flagged as failed, the tick returns before any label, RValue or
        ' RXishu entry is updated, so the handlers keep working from the last good snapshot while
        ' the panel is disabled.
        If ComData_Err Then
            Panel1.Enabled = False
            Exit Sub
        Else
            Panel1.Enabled = True
        End If


        Dim i As Integer

        ' For the "CHP150" configuration GroupBox2 is disabled on every tick, so its controls
        ' can't be used while that configuration is active.
        If ContrConfigName = "CHP150" Then
            GroupBox2.Enabled = False
        Else
            GroupBox2.Enabled = True
        End If

        '***********************************发电机电压*******************************
        Label11.Text = CStr(RealTimeData(Monitor.发电UA))
        Label9.Text = CStr(RealTimeData(Monitor.发电UB))
        Label7.Text = CStr(RealTimeData(Monitor.发电UC))


        ' Each phase passes the shared NumericUpDown16 value together with its own target box. The
        ' same pairing of one shared box and one per-channel box recurs for currents
        ' (NumericUpDown13), sensors (NumericUpDown14) and DC voltages (NumericUpDown17).
        Me.DisplayText(Label11, CDbl(NumericUpDown16.Value), CDbl(NumericUpDown6.Value), CDbl(RealTimeData(Monitor.发电UA)))
        Me.DisplayText(Label9, CDbl(NumericUpDown16.Value), CDbl(NumericUpDown5.Value), CDbl(RealTimeData(Monitor.发电UB)))
        Me.DisplayText(Label7, CDbl(NumericUpDown16.Value), CDbl(NumericUpDown4.Value), CDbl(RealTimeData(Monitor.发电UC)))
        RValue.GenVolt(0) = RealTimeData(Monitor.发电UA)
        RValue.GenVolt(1) = RealTimeData(Monitor.发电UB)
        RValue.GenVolt(2) = RealTimeData(Monitor.发电UC)


        RXishu.GenVolt(0) = JZSJData(Adjust.UA2系数)
        RXishu.GenVolt(1) = JZSJData(Adjust.UB2系数)
        RXishu.GenVolt(2) = JZSJData(Adjust.UC2系数)

        '***********************************发电机电流*******************************
        Label17.Text = Format(RealTimeData(Monitor.A相电流) / 10, "0.0")
        ' Currents arrive in tenths of the displayed unit, so a raw 523 is shown as 52.3. The
        ' handlers below multiply by 10 to match this scaling.
        Label15.Text = Format(RealTimeData(Monitor.B相电流) / 10, "0.0")
        Label13.Text = Format(RealTimeData(Monitor.C相电流) / 10, "0.0")

        Me.DisplayText(Label17, CDbl(NumericUpDown13.Value), CDbl(NumericUpDown9.Value), RealTimeData(Monitor.A相电流) / 10)
        Me.DisplayText(Label15, CDbl(NumericUpDown13.Value), CDbl(NumericUpDown8.Value), RealTimeData(Monitor.B相电流) / 10)
        Me.DisplayText(Label13, CDbl(NumericUpDown13.Value), CDbl(NumericUpDown7.Value), RealTimeData(Monitor.C相电流) / 10)

        RValue.Current(0) = RealTimeData(Monitor.A相电流)
        RValue.Current(1) = RealTimeData(Monitor.B相电流)
        RValue.Current(2) = RealTimeData(Monitor.C相电流)

        RXishu.Current(0) = JZSJData(Adjust.IA系数)
        RXishu.Current(1) = JZSJData(Adjust.IB系数)
        RXishu.Current(2) = JZSJData(Adjust.IC系数)

        '****************************************传感器多路***********************************************
        For i = 0 To 6
            ' Each sensor's setting sits 19 entries apart, at index 1 + i * 19, so sensor 0 reads
            ' entry 1 and sensor 6 reads entry 115. SetFlexInitValue runs only when the value
            ' changes, so a target the user typed survives later ticks.
            If BigConfig_SensorAlarm_2800.ConfigList(1 + i * 19).ModValue <> FlexCureType(i) Then '灵活量
                FlexCureType(i) = BigConfig_SensorAlarm_2800.ConfigList(1 + i * 19).ModValue
                SetFlexInitValue(i, NumericUpDownArr(i))
            End If
        Next

        RValue.SensorD(0) = RealTimeData(Monitor.可编程1电阻值)
        RValue.SensorD(1) = RealTimeData(Monitor.可编程2电阻值)
        RValue.SensorD(2) = RealTimeData(Monitor.可编程3电阻值)
        RValue.SensorD(3) = RealTimeData(Monitor.可编程4电阻值)
        RValue.SensorD(4) = RealTimeData(Monitor.可编程5电阻值)
        RValue.SensorD(5) = RealTimeData(Monitor.可编程6电阻值)
        RValue.SensorD(6) = RealTimeData(Monitor.可编程7电阻值)

        RXishu.SensorD(0) = JZSJData(Adjust.传感器1电阻型系数)
        RXishu.SensorD(1) = JZSJData(Adjust.传感器2电阻型系数)
        RXishu.SensorD(2) = JZSJData(Adjust.传感器3电阻型系数)
        RXishu.SensorD(3) = JZSJData(Adjust.传感器4电阻型系数)
        RXishu.SensorD(4) = JZSJData(Adjust.传感器5电阻型系数)
        RXishu.SensorD(5) = JZSJData(Adjust.传感器6电阻型系数)
        ' The seventh sensor's coefficient comes from JZSJData(Adjust.传感器7电阻型系数), offset 12,
        ' not from the run of offsets 0 to 5.
        RXishu.SensorD(6) = JZSJData(Adjust.传感器7电阻型系数)


        ' 32767 and 65535 are sentinel readings shown as "+ + +" and "x x x". DisplayText is
        ' skipped for them because they are not measurements. Any other raw value is shown in
        ' tenths, so 1234 becomes "123.4".
        If RValue.SensorD(0) = 32767 Then
            Label24.Text = "+ + +"
        ElseIf RValue.SensorD(0) = 65535 Then
            Label24.Text = "x x x"
        Else
            Label24.Text = Format(RValue.SensorD(0) / 10, "#0.0")
            ' CDbl reads the just-formatted label back in the same culture, so it gives the
            ' one-decimal number that is shown.
            Me.DisplayText(Label24, CDbl(NumericUpDown14.Value), CDbl(NumericUpDownArr(0).Value), CDbl(Label24.Text))
        End If

        If RValue.SensorD(1) = 32767 Then
            Label19.Text = "+ + +"
        ElseIf RValue.SensorD(1) = 65535 Then
            Label19.Text = "x x x"
        Else
            Label19.Text = Format(RValue.SensorD(1) / 10, "#0.0")
            Me.DisplayText(Label19, CDbl(NumericUpDown14.Value), CDbl(NumericUpDownArr(1).Value), CDbl(Label19.Text))
        End If

        If RValue.SensorD(2) = 32767 Then
            Label21.Text = "+ + +"
        ElseIf RValue.SensorD(2) = 65535 Then
            Label21.Text = "x x x"
        Else
            Label21.Text = Format(RValue.SensorD(2) / 10, "#0.0")
            Me.DisplayText(Label21, CDbl(NumericUpDown14.Value), CDbl(NumericUpDownArr(2).Value), CDbl(Label21.Text))
        End If


        If RValue.SensorD(3) = 32767 Then
            Label31.Text = "+ + +"
        ElseIf RValue.SensorD(3) = 65535 Then
            Label31.Text = "x x x"
        Else
            Label31.Text = Format(RValue.SensorD(3) / 10, "#0.0")
            Me.DisplayText(Label31, CDbl(NumericUpDown14.Value), CDbl(NumericUpDownArr(3).Value), CDbl(Label31.Text))
        End If


        If RValue.SensorD(4) = 32767 Then
            Label33.Text = "+ + +"
        ElseIf RValue.SensorD(4) = 65535 Then
            Label33.Text = "x x x"
        Else
            Label33.Text = Format(RValue.SensorD(4) / 10, "#0.0")
            Me.DisplayText(Label33, CDbl(NumericUpDown14.Value), CDbl(NumericUpDownArr(4).Value), CDbl(Label33.Text))
        End If

        If RValue.SensorD(5) = 32767 Then
            Label35.Text = "+ + +"
        ElseIf RValue.SensorD(5) = 65535 Then
            Label35.Text = "x x x"
        Else
            Label35.Text = Format(RValue.SensorD(5) / 10, "#0.0")
            Me.DisplayText(Label35, CDbl(NumericUpDown14.Value), CDbl(NumericUpDownArr(5).Value), CDbl(Label35.Text))
        End If

        If RValue.SensorD(6) = 32767 Then
            Label39.Text = "+ + +"
        ElseIf RValue.SensorD(6) = 65535 Then
            Label39.Text = "x x x"
        Else
            Label39.Text = Format(RValue.SensorD(6) / 10, "#0.0")
            Me.DisplayText(Label39, CDbl(NumericUpDown14.Value), CDbl(NumericUpDownArr(6).Value), CDbl(Label39.Text))
        End If
        '****************************************传感器多路***********************************************
        '****************************************励磁电流***********************************************
        Label27.Text = CStr(RealTimeData(Monitor.传感器公共端))
        ' The raw coefficient JZSJData(Adjust.传感器公共端) is shown unscaled, next to the raw
        ' reading RealTimeData(Monitor.传感器公共端).
        Label28.Text = CStr(JZSJData(Adjust.传感器公共端))

        ' Index 0 holds the battery voltage and index 1 the D+ voltage. Button15 and Button19 rely
        ' on this order.
        RValue.DCVolt(0) = RealTimeData(Monitor.电池电压)
        RValue.DCVolt(1) = RealTimeData(Monitor.D正电压)


        RXishu.DCVolt(0) = JZSJData(Adjust.电池电压系数)
        RXishu.DCVolt(1) = JZSJData(Adjust.D正电压系数)


        ' The raw DC values are formatted by GetMonitorValue with argument 1, and that text is
        ' parsed back with CDbl, so DisplayText receives the number as it is shown.
        Label29.Text = SharedFun.GetMonitorValue(RValue.DCVolt(0), 1)
        Label37.Text = SharedFun.GetMonitorValue(RValue.DCVolt(1), 1)
        Me.DisplayText(Label29, CDbl(NumericUpDown17.Value), CDbl(NumericUpDown15.Value), CDbl(Label29.Text))
        Me.DisplayText(Label37, CDbl(NumericUpDown17.Value), CDbl(NumericUpDown19.Value), CDbl(Label37.Text))
        ' Label26 is not set on this tick. Val is used because it returns 0 on non-numeric text
        ' instead of throwing.
        Me.DisplayText(Label26, CDbl(NumericUpDown17.Value), CDbl(NumericUpDown21.Value), Val(Label26.Text))

    End Sub
#End Region


#Region "校准发电机电压"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub
#End Region

#Region "校准电流AB"
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub
#End Region

#Region "校准电流BC"
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

    End Sub
#End Region


#Region "采集单相有功功率"
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click

    End Sub
#End Region

#Region "采集交流有功功率"
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click

    End Sub
#End Region

#Region "校准输出相电压A"
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' A value above zero means a coefficient write is still queued. Returning here keeps
        ' JZDataBuf from being resized or overwritten before that write is taken.
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ' A one-element buffer, so only the phase A coefficient is written.
        ReDim JZDataBuf(0)
        Try
            ' The denominator equals the raw reading when it is 1 or more and becomes 2 when the
            ' reading is 0, so it is never zero. Example: target 230, coefficient 1000, reading
            ' 220 gives 230 * 1000 / 220 = 1045.45, which CLng rounds to 1045.
            JZDataBuf(0) = CLng(NumericUpDown6.Value * CDec(RXishu.GenVolt(0)) / CDec(Math.Abs(RValue.GenVolt(0) - 1) + 1))

            ' The new coefficient must lie between 600 and 1300. With a reading of 150 in the
            ' example above the result is 1533, so the write is refused and nothing is queued.
            If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If
        Catch ex As Exception
            ' Any conversion failure, such as an overflow in CLng, ends the click silently with no
            ' message and no queued write.
            Exit Sub
        End Try

        ' The queue flag is set only after the buffer is filled and range-checked, so a rejected
        ' value or an exception above never queues anything. The offset Adjust.UA2系数 matches
        ' JZSJData(Adjust.UA2系数), where this phase's coefficient is read back.
        ComCmd.WriteJZData = Adjust.UA2系数 + Addr_Adjust_1081

    End Sub
#End Region

#Region "校准输入相电压B"
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ReDim JZDataBuf(0)
        Try
            ' Same derivation and 600 to 1300 check as phase A, using phase B's target box and
            ' index 1.
            JZDataBuf(0) = CLng(NumericUpDown5.Value * CDec(RXishu.GenVolt(1)) / CDec(Math.Abs(RValue.GenVolt(1) - 1) + 1))
            If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ComCmd.WriteJZData = Adjust.UB2系数 + Addr_Adjust_1081
    End Sub
#End Region

#Region "校准输入相电压C"
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ReDim JZDataBuf(0)
        Try
            ' Same derivation as phase A, using index 2 and the phase C coefficient offset.
            JZDataBuf(0) = CLng(NumericUpDown4.Value * CDec(RXishu.GenVolt(2)) / CDec(Math.Abs(RValue.GenVolt(2) - 1) + 1))

            If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ComCmd.WriteJZData = Adjust.UC2系数 + Addr_Adjust_1081
    End Sub
#End Region

#Region "复位校准发电机电压"
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ' Writes 1000 into three consecutive coefficient slots starting at the UA2 offset. It
        ' needs no readings, so it cannot fail the range check.
        ReDim JZDataBuf(2)
        JZDataBuf(0) = 1000
        JZDataBuf(1) = 1000
        JZDataBuf(2) = 1000

        ComCmd.WriteJZData = Adjust.UA2系数 + Addr_Adjust_1081

        ' Removes any error icons left on the target boxes by the three-phase handler.
        ErrorProvider1.Clear()
    End Sub
#End Region

#Region "校准发电机相电压"
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        Try
            ReDim JZDataBuf(2)
            ' The three coefficients sit in phase order, matching JZSJData(Adjust.UA2系数) to
            ' (Adjust.UC2系数), since the single write starts at offset Adjust.UA2系数.
            JZDataBuf(0) = CLng((NumericUpDown6.Value * CDec(RXishu.GenVolt(0))) / CDec(Math.Abs(RValue.GenVolt(0) - 1) + 1))
            JZDataBuf(1) = CLng((NumericUpDown5.Value * CDec(RXishu.GenVolt(1))) / CDec(Math.Abs(RValue.GenVolt(1) - 1) + 1))
            JZDataBuf(2) = CLng((NumericUpDown4.Value * CDec(RXishu.GenVolt(2))) / CDec(Math.Abs(RValue.GenVolt(2) - 1) + 1))

            Dim i As Byte
            ' Maps each buffer index to the target box it came from, so a rejected slot can be
            ' marked on the right control.
            Dim NumericUpDownArray(2) As NumericUpDown
            NumericUpDownArray(0) = NumericUpDown6
            NumericUpDownArray(1) = NumericUpDown5
            NumericUpDownArray(2) = NumericUpDown4

            ErrorProvider1.Clear()

            For i = 0 To JZDataBuf.Length - 1
                If JZDataBuf(i) < 600 Or JZDataBuf(i) > 1300 Then '误差太大，不能写入！
                    ' An out-of-range slot is replaced by 65535 and its box is marked with an
                    ' error. The remaining slots keep their computed values.
                    JZDataBuf(i) = 65535
                    Me.ErrorProvider1.SetIconAlignment(NumericUpDownArray(i), ErrorIconAlignment.MiddleLeft)
                    Me.ErrorProvider1.SetError(NumericUpDownArray(i), Info(ParaSet_6100N.info_Text.误差太大_不能写入))
                End If
            Next
            ' The three-slot write is queued whether or not any slot was replaced. An exception
            ' during the computation exits before this line, so nothing is queued in that case.
            ComCmd.WriteJZData = Adjust.UA2系数 + Addr_Adjust_1081

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
#End Region

#Region "校准发电机电流A"
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ReDim JZDataBuf(0)

        Try
            ' The extra factor of 10 matches the tenths scaling of the raw current. Example:
            ' target 50.0, coefficient 1000, raw 480 (48.0 shown) gives 50 * 1000 * 10 / 480 =
            ' 1041.67, which rounds to 1042.
            JZDataBuf(0) = CLng(NumericUpDown9.Value * CDec(RXishu.Current(0)) * 10 / CDec(Math.Abs(RValue.Current(0) - 1) + 1))
            If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ComCmd.WriteJZData = Adjust.IA系数 + Addr_Adjust_1081

    End Sub
#End Region

#Region "校准Ib电流"
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ReDim JZDataBuf(0)


        Try
            ' Phase B current, with the same scaling and range as phase A.
            JZDataBuf(0) = CLng(NumericUpDown8.Value * CDec(RXishu.Current(1)) * 10 / CDec(Math.Abs(RValue.Current(1) - 1) + 1))
            If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If

        Catch ex As Exception
            Exit Sub
        End Try

        ComCmd.WriteJZData = Adjust.IB系数 + Addr_Adjust_1081
    End Sub
#End Region

#Region "校准Ic电流"
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ReDim JZDataBuf(0)

        Try
            ' Phase C current, with the same scaling and range as phase A.
            JZDataBuf(0) = CLng(NumericUpDown7.Value * CDec(RXishu.Current(2)) * 10 / CDec(Math.Abs(RValue.Current(2) - 1) + 1))
            If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ComCmd.WriteJZData = Adjust.IC系数 + Addr_Adjust_1081


    End Sub
#End Region

#Region "复位校准发电机电流"
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ' Resets the three current coefficients to 1000 with one write starting at the IA offset.
        ReDim JZDataBuf(2)
        JZDataBuf(0) = 1000
        JZDataBuf(1) = 1000
        JZDataBuf(2) = 1000

        ComCmd.WriteJZData = Adjust.IA系数 + Addr_Adjust_1081

        ErrorProvider1.Clear()
    End Sub
#End Region

#Region "校准发电机相电流"
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        Try
            ReDim JZDataBuf(2)
            ' Same per-phase current formula as the single-phase handlers. The slots are in A, B,
            ' C order from the IA offset.
            JZDataBuf(0) = CLng((NumericUpDown9.Value * CDec(RXishu.Current(0)) * 10) / CDec(Math.Abs(RValue.Current(0) - 1) + 1))
            JZDataBuf(1) = CLng((NumericUpDown8.Value * CDec(RXishu.Current(1)) * 10) / CDec(Math.Abs(RValue.Current(1) - 1) + 1))
            JZDataBuf(2) = CLng((NumericUpDown7.Value * CDec(RXishu.Current(2)) * 10) / CDec(Math.Abs(RValue.Current(2) - 1) + 1))


            Dim i As Byte

            Dim NumericUpDownArray(2) As NumericUpDown
            NumericUpDownArray(0) = NumericUpDown9
            NumericUpDownArray(1) = NumericUpDown8
            NumericUpDownArray(2) = NumericUpDown7

            ErrorProvider1.Clear()

            ' Same range rule and 65535 replacement as the three-phase voltage handler, applied to
            ' the current target boxes.
            For i = 0 To JZDataBuf.Length - 1
                If JZDataBuf(i) < 600 Or JZDataBuf(i) > 1300 Then '误差太大，不能写入！
                    JZDataBuf(i) = 65535
                    Me.ErrorProvider1.SetIconAlignment(NumericUpDownArray(i), ErrorIconAlignment.MiddleLeft)
                    Me.ErrorProvider1.SetError(NumericUpDownArray(i), Info(ParaSet_6100N.info_Text.误差太大_不能写入))
                End If
            Next

            ComCmd.WriteJZData = Adjust.IA系数 + Addr_Adjust_1081

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
#End Region

#Region "校准励磁电压"
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ReDim JZDataBuf(0)


        Try
            ' The target is multiplied by 10 to match the raw DC scaling. Example: target 24.0,
            ' coefficient 1000, raw 235 gives 24 * 10 * 1000 / 235 = 1021.28, stored as 1021. The
            ' accepted lower bound here is 700, not 600.
            JZDataBuf(0) = CLng(NumericUpDown15.Value * 10 * CDec(RXishu.DCVolt(0)) / CDec(Math.Abs(RValue.DCVolt(0) - 1) + 1))
            If JZDataBuf(0) < 700 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ComCmd.WriteJZData = Adjust.电池电压系数 + Addr_Adjust_1081
    End Sub
#End Region

#Region "校准励磁电流"
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ReDim JZDataBuf(0)


        Try
            ' D+ voltage, derived like the battery voltage from index 1 of the DC arrays, with the
            ' same 700 to 1300 range.
            JZDataBuf(0) = CLng(NumericUpDown19.Value * 10 * CDec(RXishu.DCVolt(1)) / CDec(Math.Abs(RValue.DCVolt(1) - 1) + 1))
            If JZDataBuf(0) < 700 Or JZDataBuf(0) > 1300 Then
                MsgBox(Info(ParaSet_6100N.info_Text.误差太大_不能写入), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Info(ParaSet_6100N.info_Text.提示))
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ComCmd.WriteJZData = Adjust.D正电压系数 + Addr_Adjust_1081

    End Sub
#End Region

#Region "复位校准励磁电流"
    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub
        ' Two slots starting at the battery voltage offset. The second 1000 lands on the offset
        ' right after Adjust.电池电压系数.
        ReDim JZDataBuf(1)
        JZDataBuf(0) = 1000
        JZDataBuf(1) = 1000

        ComCmd.WriteJZData = Adjust.电池电压系数 + Addr_Adjust_1081

        ErrorProvider1.Clear()
    End Sub
#End Region

End Class
