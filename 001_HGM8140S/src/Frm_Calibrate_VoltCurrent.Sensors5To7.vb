' Three button handlers calibrate sensor inputs 5, 6 and 7. Each one turns a value typed into
' NumericUpDownArr into one correction word in JZDataBuf(0), then sets ComCmd.WriteJZData to the
' target address to request the write. Each handler reads the sensor's type and curve type from
' BigConfig_SensorAlarm_2800 to choose between a ratio form and an offset form of the word. A
' result outside that form's window is refused with a message. The handlers share JZDataBuf and
' the WriteJZData flag, so a new calibration is accepted only while the flag is zero or below.
Imports SmartGen
Imports SmartGen.UserControl_LanguageSwitch.LanguageHelper
Imports SmartGen.Common
Imports SmartGen.Config
Imports SmartGen.SharedFun
Partial Public Class Frm_Calibrate_VoltCurrent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calibrates sensor 5, which uses slot 4 of NumericUpDownArr, RXishu.SensorD and
    ''' RValue.SensorD.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' A non-zero flag means an earlier word has not yet been written, so the click is dropped
        ' rather than overwriting the shared buffer.
        If ComCmd.WriteJZData > 0 Then Exit Sub

        ' ReDim without Preserve clears the buffer to a single element. If the sensor type matches
        ' neither Case list, no branch fills it, and the flag is still set with that cleared
        ' element.
        ReDim JZDataBuf(0)
        Try
            ' Types 0 to 5 and 7 to 9 use the ratio form for curve types 9 and 10. Types 6, 10 and
            ' 11 use it for curve types 4 and 5. Every other curve type takes the offset form.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 10 Then
                        ' The denominator Abs(RValue - 1) + 1 equals RValue for readings of 1 or
                        ' more and is never below 1, so it cannot divide by zero. Example: entry
                        ' 50.0, RXishu 1000 and RValue 600 give 500 * 1000 / 600, about 833, which
                        ' is inside the window.
                        JZDataBuf(0) = NumericUpDownArr(4).Value * 10 * RXishu.SensorD(4) / (Math.Abs(RValue.SensorD(4) - 1) + 1)
                        ' Ratio words must lie between 600 and 1300 inclusive. Anything else is
                        ' refused before the flag is touched.
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    Else
                        ' Offset form: the entry times ten, minus the live reading, plus the
                        ' stored coefficient, kept as a 16-bit word. Example: entry 25.0, RValue
                        ' 240 and RXishu 0 give 250 - 240 + 0 = 10, which is accepted; with RValue
                        ' 500 the result is -250 and is refused.
                        JZDataBuf(0) = Cuint16(Cint16(CUShort(NumericUpDownArr(4).Value * 10)) - Cint16(RValue.SensorD(4)) + Cint16(RXishu.SensorD(4)))
                        ' The word is compared as a signed value so that negative corrections are
                        ' checked against the lower bound of -200 as well as the upper bound of
                        ' 200.
                        If Cint16(CUShort(JZDataBuf(0))) > 200 Or Cint16(CUShort(JZDataBuf(0))) < -200 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
                ' Uses the same two forms as above; only the curve types that select the ratio
                ' form differ.
                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 5 Then
                        JZDataBuf(0) = NumericUpDownArr(4).Value * 10 * RXishu.SensorD(4) / (Math.Abs(RValue.SensorD(4) - 1) + 1)
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    Else
                        JZDataBuf(0) = Cuint16(Cint16(CUShort(NumericUpDownArr(4).Value * 10)) - Cint16(RValue.SensorD(4)) + Cint16(RXishu.SensorD(4)))
                        If Cint16(CUShort(JZDataBuf(0))) > 200 Or Cint16(CUShort(JZDataBuf(0))) < -200 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Any exception, such as CUShort overflowing on a negative entry, ends the click
            ' silently, with no message and no write requested.
            Exit Sub
        End Try

        ' The flag is set only after the value has passed its range check. The Adjust member added
        ' to Addr_Adjust_1081 is different for each button.
        ComCmd.WriteJZData = Adjust.传感器5电阻型系数 + Addr_Adjust_1081
    End Sub

    ''' <summary>
    ''' Follows the same procedure as Button17_Click for sensor 6, using slot 5 of the per-input
    ''' arrays and sensor 6's type and curve settings.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub

        ReDim JZDataBuf(0)
        Try
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 10 Then
                        JZDataBuf(0) = NumericUpDownArr(5).Value * 10 * RXishu.SensorD(5) / (Math.Abs(RValue.SensorD(5) - 1) + 1)
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    Else
                        ' Example: entry 12.0 with RValue 100 and RXishu 5 gives 120 - 100 + 5 =
                        ' 25, which is inside the window.
                        JZDataBuf(0) = Cuint16(Cint16(CUShort(NumericUpDownArr(5).Value * 10)) - Cint16(RValue.SensorD(5)) + Cint16(RXishu.SensorD(5)))
                        If Cint16(CUShort(JZDataBuf(0))) > 200 Or Cint16(CUShort(JZDataBuf(0))) < -200 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 5 Then
                        JZDataBuf(0) = NumericUpDownArr(5).Value * 10 * RXishu.SensorD(5) / (Math.Abs(RValue.SensorD(5) - 1) + 1)
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    Else
                        JZDataBuf(0) = Cuint16(Cint16(CUShort(NumericUpDownArr(5).Value * 10)) - Cint16(RValue.SensorD(5)) + Cint16(RXishu.SensorD(5)))
                        If Cint16(CUShort(JZDataBuf(0))) > 200 Or Cint16(CUShort(JZDataBuf(0))) < -200 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' As in the other handlers, a failed conversion leaves WriteJZData unchanged, so a
            ' later click can try again.
            Exit Sub
        End Try

        ' Queues input 5's value at offset 5, Adjust.传感器6电阻型系数.
        ComCmd.WriteJZData = Adjust.传感器6电阻型系数 + Addr_Adjust_1081
    End Sub

    ''' <summary>
    ''' Follows the same procedure for sensor 7, reading slot 6 of the per-input arrays.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        If ComCmd.WriteJZData > 0 Then Exit Sub

        ReDim JZDataBuf(0)
        Try
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 10 Then
                        ' Example: entry 120.0, RXishu 800 and RValue 0 make the denominator 2,
                        ' giving 1200 * 800 / 2 = 480000. That is far outside 600 to 1300, so the
                        ' word is refused.
                        JZDataBuf(0) = NumericUpDownArr(6).Value * 10 * RXishu.SensorD(6) / (Math.Abs(RValue.SensorD(6) - 1) + 1)
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    Else
                        JZDataBuf(0) = Cuint16(Cint16(CUShort(NumericUpDownArr(6).Value * 10)) - Cint16(RValue.SensorD(6)) + Cint16(RXishu.SensorD(6)))
                        If Cint16(CUShort(JZDataBuf(0))) > 200 Or Cint16(CUShort(JZDataBuf(0))) < -200 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 5 Then
                        JZDataBuf(0) = NumericUpDownArr(6).Value * 10 * RXishu.SensorD(6) / (Math.Abs(RValue.SensorD(6) - 1) + 1)
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    Else
                        ' The offset form here also relies on slot 6 of RValue and RXishu being
                        ' loaded for sensor 7 before the click.
                        JZDataBuf(0) = Cuint16(Cint16(CUShort(NumericUpDownArr(6).Value * 10)) - Cint16(RValue.SensorD(6)) + Cint16(RXishu.SensorD(6)))
                        If Cint16(CUShort(JZDataBuf(0))) > 200 Or Cint16(CUShort(JZDataBuf(0))) < -200 Then
                            MsgBox(Info(info_Text.误差太大_不能写入), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
            End Select
        Catch ex As Exception
            Exit Sub
        End Try

        ' Here the offset is 12, Adjust.传感器7电阻型系数, not the input index 6.
        ComCmd.WriteJZData = Adjust.传感器7电阻型系数 + Addr_Adjust_1081
    End Sub

End Class
