' Calibration handlers for a controller: each write button takes operator-entered reference values
' from NumericUpDown controls, combines them with the live readings in RValue and the stored
' coefficients in RXishu, range-checks the result and places it in the shared
' Define_6100N.JZDataBuf. The handler then sets Common.ComCmd.WriteJZData to an Adjust code plus
' Addr_Adjust_1081. Every handler that fills the buffer returns at once while WriteJZData is
' positive, so these handlers leave a scheduled buffer alone until that value is zero or below.
' InitXSValue, LoadXSValue and SaveXSValue move reference values between shared variables and the
' controls. SetFlexInitValue picks a per-sensor default from the sensor's type and curve codes.
Imports SmartGen

Partial Public Class Frm_Calibrate_VoltCurrent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three controls hold the mains reference voltages: NumericUpDown1 maps to Mains_U1 and
    ''' NumericUpDown3 to Mains_U3, in both LoadXSValue and SaveXSValue.
    ''' </summary>
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Computes one ratio coefficient for each DC voltage channel, from NumericUpDown15 and
    ''' NumericUpDown19, and schedules both in a single two-slot write at Adjust.电池电压系数.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ' A positive WriteJZData means a write is already scheduled, and refilling JZDataBuf now
        ' would overwrite the data it is waiting to send.
        If Common.ComCmd.WriteJZData > 0 Then Exit Sub

        Try
            ReDim Define_6100N.JZDataBuf(1)
            ' Entered value × 10 × stored coefficient ÷ (|live reading − 1| + 1); the divisor is
            ' never below 1. For example, 27.6 with RXishu 1000 and RValue 276 gives 276000 / 276
            ' = 1000, and with RValue 300 it gives 920.
            Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDown15.Value * 10 * RXishu.DCVolt(0)) / (Math.Abs(RValue.DCVolt(0) - 1) + 1))
            Define_6100N.JZDataBuf(1) = Convert.ToInt64((NumericUpDown19.Value * 10 * RXishu.DCVolt(1)) / (Math.Abs(RValue.DCVolt(1) - 1) + 1))
            Me.ErrorProvider1.Clear()
            ' An out-of-range slot becomes 65535 and gets an error icon, but it still stays in the
            ' buffer. The write below is still scheduled, and the other slot keeps its computed
            ' value.
            If Define_6100N.JZDataBuf(0) < 700 Or Define_6100N.JZDataBuf(0) > 1300 Then
                Define_6100N.JZDataBuf(0) = 65535
                Me.ErrorProvider1.SetIconAlignment(Me.NumericUpDown15, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
                Me.ErrorProvider1.SetError(Me.NumericUpDown15, Info(info_Text.误差太大_不能写入))
            End If
            If Define_6100N.JZDataBuf(1) < 700 Or Define_6100N.JZDataBuf(1) > 1300 Then
                Define_6100N.JZDataBuf(1) = 65535
                Me.ErrorProvider1.SetIconAlignment(Me.NumericUpDown19, System.Windows.Forms.
                                                   ErrorIconAlignment.MiddleLeft)
                Me.ErrorProvider1.SetError(Me.NumericUpDown19, Info(info_Text.误差太大_不能写入))
            End If
            ' An exception anywhere above lands in the empty Catch, so this line is skipped and
            ' nothing is scheduled.
            Common.ComCmd.WriteJZData = Adjust.电池电压系数 + Addr_Adjust_1081
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 设置室温传感器开关量
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If Common.ComCmd.WriteJZData > 0 Then Exit Sub

        ' This flag is set ahead of the buffer work and stays True whether or not the write below
        ' is scheduled.
        Common.ReadContrName = True
        Try
            ReDim Define_6100N.JZDataBuf(0)
            ' Selection 0 writes 11. Any other index writes 10, including −1 when nothing is
            ' selected.
            If ComboBox5.SelectedIndex = 0 Then
                Define_6100N.JZDataBuf(0) = 11
            Else
                Define_6100N.JZDataBuf(0) = 10
            End If
            Common.ComCmd.WriteJZData = Adjust.控制器型号 + Addr_Adjust_1081
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 初始化用户调校值
    ''' </summary>
    Private Sub SetFlexInitValue(ByRef sensorIndex As Integer, ByRef Nud As NumericUpDown)
        ' Each sensor owns a block of 19 ConfigList entries. Entry sensorIndex * 19 is tested here
        ' and entry sensorIndex * 19 + 1 below, matching offsets 0, 19, 38 and 57 in the handlers.
        Select Case BigConfig_SensorAlarm_2800.ConfigList(0 + sensorIndex * 19).ModValue
            Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                ' Curve codes 9 and 10 are the ones that send the trim handlers down their ratio
                ' path, and here they get defaults 12 and 5. Every other curve gets 300.
                If BigConfig_SensorAlarm_2800.ConfigList(1 + sensorIndex * 19).ModValue = 9 Then
                    Nud.Value = 12
                ElseIf BigConfig_SensorAlarm_2800.ConfigList(1 + sensorIndex * 19).ModValue = 10 Then
                    Nud.Value = 5
                Else
                    Nud.Value = 300
                End If
            Case 6, 10, 11
                ' For types 6, 10 and 11 the ratio-path curve codes are 4 and 5 instead, with the
                ' same defaults 12 and 5.
                If BigConfig_SensorAlarm_2800.ConfigList(1 + sensorIndex * 19).ModValue = 4 Then
                    Nud.Value = 12
                ElseIf BigConfig_SensorAlarm_2800.ConfigList(1 + sensorIndex * 19).ModValue = 5 Then
                    Nud.Value = 5
                Else
                    Nud.Value = 300
                End If
        End Select
        ' A type code in neither list leaves Nud unchanged, and that value is stored.
        ' SensorDefault must already hold at least sensorIndex + 1 elements.
        SensorDefault(sensorIndex) = Nud.Value
    End Sub

    ''' <summary>
    ''' Turns the label red when the displayed value strays from the reference by more than Range,
    ''' and purple otherwise. For example, Range 5 with BZvalue 220 and XSvalue 226 is red, while
    ''' XSvalue 225 is purple because the test is strictly greater.
    ''' </summary>
    Private Sub DisplayText(ByRef txt As Label, ByVal Range As Double, ByVal BZvalue As Double, ByVal XSvalue As Double)
        If Math.Abs(XSvalue - BZvalue) > Range Then
            txt.ForeColor = Color.Red
        Else
            txt.ForeColor = Color.Purple
        End If
    End Sub

    ''' <summary>
    ''' 加载校准数值
    ''' </summary>
    Private Sub LoadXSValue()
        ' Assigning a NumericUpDown value outside its Minimum and Maximum throws
        ' ArgumentOutOfRangeException. SensorDefault must hold at least seven entries.
        NumericUpDown1.Value = Mains_U1
        NumericUpDown2.Value = Mains_U2
        NumericUpDown3.Value = Mains_U3
        ' The generator controls run in reverse: NumericUpDown6 is phase 1 and NumericUpDown4 is
        ' phase 3. The load currents follow the same pattern, from NumericUpDown9 down to
        ' NumericUpDown7.
        NumericUpDown6.Value = Gen_U1
        NumericUpDown5.Value = Gen_U2
        NumericUpDown4.Value = Gen_U3
        NumericUpDown9.Value = Load_I1
        NumericUpDown8.Value = Load_I2
        NumericUpDown7.Value = Load_I3
        ' Sensor defaults 0 to 6 go to NumericUpDown18, 10, 11, 20, 22, 23 and 24, in that order.
        ' NumericUpDown18, 10, 11 and 20 are the first four entries of NumericUpDownArr, which the
        ' trim handlers read.
        NumericUpDown18.Value = SensorDefault(0)
        NumericUpDown10.Value = SensorDefault(1)
        NumericUpDown11.Value = SensorDefault(2)

        NumericUpDown20.Value = SensorDefault(3)
        NumericUpDown22.Value = SensorDefault(4)
        NumericUpDown23.Value = SensorDefault(5)
        NumericUpDown24.Value = SensorDefault(6)

        NumericUpDown15.Value = Voltage_B
        NumericUpDown19.Value = Voltage_D
        NumericUpDown21.Value = Voltage_DCZ
    End Sub

    ''' <summary>
    ''' 保存校准数值
    ''' </summary>
    Private Sub SaveXSValue()
        ' This is the reverse of LoadXSValue for the mains, generator, load and DC controls only.
        ' The sensor controls are loaded but not copied back to SensorDefault here.
        Mains_U1 = NumericUpDown1.Value
        Mains_U2 = NumericUpDown2.Value
        Mains_U3 = NumericUpDown3.Value
        Gen_U1 = NumericUpDown6.Value
        Gen_U2 = NumericUpDown5.Value
        Gen_U3 = NumericUpDown4.Value

        Load_I1 = NumericUpDown9.Value
        Load_I2 = NumericUpDown8.Value
        Load_I3 = NumericUpDown7.Value

        Voltage_B = NumericUpDown15.Value
        Voltage_D = NumericUpDown19.Value
        Voltage_DCZ = NumericUpDown21.Value
    End Sub

    ''' <summary>
    ''' 初始化校准数值
    ''' </summary>
    Private Sub InitXSValue()
        ' Factory reference values. Button50 applies them and then pushes them to the controls.
        Mains_U1 = 220
        Mains_U2 = 220
        Mains_U3 = 220
        Gen_U1 = 220
        Gen_U2 = 220
        Gen_U3 = 220

        Load_I1 = 500
        Load_I2 = 500
        Load_I3 = 500
        Voltage_B = 27.6
        Voltage_D = 27.6
        Voltage_DCZ = 48
    End Sub

    Private Sub Button50_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button50.Click
        ' This order is needed because LoadXSValue reads the shared variables that InitXSValue has
        ' just reset. SensorDefault is not reset, so the sensor controls reload their current
        ' defaults.
        InitXSValue()
        LoadXSValue()
    End Sub

    Private Sub Button49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button49.Click
        If Common.ComCmd.WriteJZData > 0 Then Exit Sub

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not write. Only OK
        ' continues.
        If MsgBox(Info(info_Text.传感器公共端是否已接地), MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Info(info_Text.警告)) = MsgBoxResult.Ok Then
            ReDim Define_6100N.JZDataBuf(0)
            ' The live reading at Monitor.传感器公共端 is written back unchanged, with no reference
            ' value or coefficient applied.
            Define_6100N.JZDataBuf(0) = Define_6100N.RealTimeData(Monitor.传感器公共端)
            ' For example, a reading of 20100 is scheduled, while 18500 or 21500 shows the error
            ' message and returns with nothing scheduled.
            If Define_6100N.JZDataBuf(0) < 19000 Or Define_6100N.JZDataBuf(0) > 21000 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
            Common.ComCmd.WriteJZData = Adjust.传感器公共端 + Addr_Adjust_1081
        End If
    End Sub

    ''' <summary>
    ''' 压力传感器1修调
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Trims sensor 1, which uses NumericUpDownArr(0) and SensorD(0). Button10, Button11 and
        ' Button14 repeat this logic for indices 1, 2 and 3.
        If Common.ComCmd.WriteJZData > 0 Then Exit Sub

        ' The buffer is resized before the Try. A sensor type outside both Case lists leaves this
        ' fresh slot untouched, and the write at the end is still scheduled with it.
        ReDim Define_6100N.JZDataBuf(0)
        Try
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 9 Or _
                        BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 10 Then
                        ' Ratio path, using the same formula as the DC voltage channels but with a
                        ' wider accepted range of 600 to 1300. For example, 12.0 × 10 × 1000 /
                        ' (|119 − 1| + 1) ≈ 1008, which passes.
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(0).Value * 10 * RXishu.SensorD(0)) / (Math.Abs(RValue.SensorD(0) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        ' Offset path: entered value × 10, minus the live reading, plus the stored
                        ' coefficient, in 16-bit arithmetic. For example, 3.0 gives 30, and 30 −
                        ' 35 + 0 = −5. Convert.ToUInt16 throws on a negative or oversized product,
                        ' which the Catch turns into a silent exit.
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(0).Value * 10)) - SharedFun.Cint16(RValue.SensorD(0)) + SharedFun.Cint16(RXishu.SensorD(0)))
                        ' The stored word is read back as signed 16-bit, so a correction anywhere
                        ' from −200 to +200 is accepted.
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If

                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 4 Or _
                       BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(0).Value * 10 * RXishu.SensorD(0)) / (Math.Abs(RValue.SensorD(0) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(0).Value * 10)) - SharedFun.Cint16(RValue.SensorD(0)) + SharedFun.Cint16(RXishu.SensorD(0)))
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If

            End Select
        Catch ex As Exception
            ' Any conversion failure ends the handler without scheduling a write and without a
            ' message.
            Exit Sub
        End Try

        ' This is reached only when no range check has exited first, so a failed check leaves
        ' WriteJZData unchanged.
        Common.ComCmd.WriteJZData = Adjust.传感器1电阻型系数 + Addr_Adjust_1081
    End Sub

    ''' <summary>
    ''' 压力传感器2修调
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Same as Button12 for sensor 2, using index 1 and the 传感器2 config entries.
        If Common.ComCmd.WriteJZData > 0 Then Exit Sub

        ReDim Define_6100N.JZDataBuf(0)
        Try
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 9 Or
                        BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(1).Value * 10 * RXishu.SensorD(1)) / (Math.Abs(RValue.SensorD(1) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(1).Value * 10)) - SharedFun.Cint16(RValue.SensorD(1)) + SharedFun.Cint16(RXishu.SensorD(1)))
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If
                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 4 Or
                       BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(1).Value * 10 * RXishu.SensorD(1)) / (Math.Abs(RValue.SensorD(1) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(1).Value * 10)) - SharedFun.Cint16(RValue.SensorD(1)) + SharedFun.Cint16(RXishu.SensorD(1)))
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If
            End Select
        Catch ex As Exception
            Exit Sub
        End Try

        Common.ComCmd.WriteJZData = Adjust.传感器2电阻型系数 + Addr_Adjust_1081
    End Sub

    ''' <summary>
    ''' 压力传感器3修调
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Same as Button12 for sensor 3, using index 2 and the 传感器3 config entries.
        If Common.ComCmd.WriteJZData > 0 Then Exit Sub

        ReDim Define_6100N.JZDataBuf(0)
        Try
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 9 Or
                        BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(2).Value * 10 * RXishu.SensorD(2)) / (Math.Abs(RValue.SensorD(2) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(2).Value * 10)) - SharedFun.Cint16(RValue.SensorD(2)) + SharedFun.Cint16(RXishu.SensorD(2)))
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If
                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 4 Or
                       BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(2).Value * 10 * RXishu.SensorD(2)) / (Math.Abs(RValue.SensorD(2) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(2).Value * 10)) - SharedFun.Cint16(RValue.SensorD(2)) + SharedFun.Cint16(RXishu.SensorD(2)))
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If
            End Select
        Catch ex As Exception
            Exit Sub
        End Try

        Common.ComCmd.WriteJZData = Adjust.传感器3电阻型系数 + Addr_Adjust_1081
    End Sub

    ''' <summary>
    ''' 压力传感器4修调
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Same as Button12 for sensor 4, using index 3 and the 传感器4 config entries.
        If Common.ComCmd.WriteJZData > 0 Then Exit Sub

        ReDim Define_6100N.JZDataBuf(0)
        Try
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 9 Or
                        BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(3).Value * 10 * RXishu.SensorD(3)) / (Math.Abs(RValue.SensorD(3) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(3).Value * 10)) - SharedFun.Cint16(RValue.SensorD(3)) + SharedFun.Cint16(RXishu.SensorD(3)))
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If
                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 4 Or
                       BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(0) = Convert.ToInt64((NumericUpDownArr(3).Value * 10 * RXishu.SensorD(3)) / (Math.Abs(RValue.SensorD(3) - 1) + 1))
                        If Define_6100N.JZDataBuf(0) < 600 Or Define_6100N.JZDataBuf(0) > 1300 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    Else
                        Define_6100N.JZDataBuf(0) = SharedFun.Cuint16(SharedFun.Cint16(Convert.ToUInt16(NumericUpDownArr(3).Value * 10)) - SharedFun.Cint16(RValue.SensorD(3)) + SharedFun.Cint16(RXishu.SensorD(3)))
                        If SharedFun.Cint16(Define_6100N.JZDataBuf(0)) > 200 Or SharedFun.Cint16(Define_6100N.JZDataBuf(0)) < -200 Then MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示)) : Exit Sub
                    End If
            End Select
        Catch ex As Exception
            Exit Sub
        End Try

        Common.ComCmd.WriteJZData = Adjust.传感器4电阻型系数 + Addr_Adjust_1081
    End Sub

End Class
