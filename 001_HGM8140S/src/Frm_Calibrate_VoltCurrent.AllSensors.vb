' Checks operator-entered calibration targets for seven sensor inputs and, only when every one
' passes, stores a value in ComCmd.WriteJZData. Each input's sensor type selects the voltage or
' the current family. Its curve type then selects either a ratio formula, checked against
' 600..1300, or an offset formula, checked against -200..200. The entries come from
' NumericUpDownArr and are combined with the per-input RValue.SensorD and RXishu.SensorD values.
' Results go into the shared JZDataBuf, with the seventh input placed after six &HFFFF slots, and
' a positive WriteJZData blocks the handler from running again.
Imports SmartGen.Common
Imports SmartGen.SharedFun
Partial Public Class Frm_Calibrate_VoltCurrent
    Inherits System.Windows.Forms.Form

#Region "写校准值"
    ''' <summary>
    ''' Fills JZDataBuf in one pass over the inputs in order. The first input that fails its range
    ''' check shows the 误差太大_不能写入 message and exits, so later inputs are never computed and
    ''' WriteJZData is not set. Any exception inside the Try also exits, with no message at all.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ' A positive WriteJZData means an earlier click already completed, so this click returns
        ' before JZDataBuf is touched.
        If ComCmd.WriteJZData > 0 Then
            Return
        End If
        ' ReDim without Preserve creates a fresh 13-element array (indexes 0 to 12) with every
        ' entry at its default, so nothing from an earlier click survives. An input whose type
        ' matches neither case list keeps that default in its slot.
        ReDim JZDataBuf(12)
        Try
            ' Sensor types 0-5 and 7-9 take the voltage branch, and 6, 10 and 11 take the current
            ' branch. The same two lists are used for all seven inputs.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    '电压作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 10 Then
                        ' Ratio form: the entry times 10, scaled by RXishu.SensorD(0) and divided
                        ' by Math.Abs(RValue.SensorD(0) - 1) + 1. That divisor is at least 1 and
                        ' equals the reading whenever the reading is 1 or more. Example: an entry
                        ' of 50.0 with RXishu 1000 and reading 500 gives 500 * 1000 / 500 = 1000.
                        JZDataBuf(0) = CType((NumericUpDownArr(0).Value * 10) * RXishu.SensorD(0) / (Math.Abs(RValue.SensorD(0) - 1) + 1), Int64)
                        ' Accepts 600 to 1300 inclusive. The worked 1000 passes, while the same
                        ' readings with an entry of 20.0 give 200 * 1000 / 500 = 400 and are
                        ' refused.
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        ' Offset form: the entry times 10, minus the reading, plus RXishu, worked
                        ' out through Cint16 and stored through Cuint16. Example: an entry of 12.3
                        ' becomes 123, and with reading 120 and RXishu 5 the result is 123 - 120 +
                        ' 5 = 8. CType to UInt16 rounds half-tenths, so 12.35 becomes 124. A
                        ' negative entry makes that conversion throw, which the Catch turns into a
                        ' silent return.
                        JZDataBuf(0) = Cuint16(Cint16(CType(NumericUpDownArr(0).Value * 10, UInt16)) - Cint16(RValue.SensorD(0)) + Cint16(RXishu.SensorD(0)))
                        ' The stored word is read back through Cint16 and must lie within
                        ' -200..200. The worked 8 passes, but an entry 25.0 above the reading with
                        ' RXishu 0 gives 250 and is refused.
                        If Cint16(CType(JZDataBuf(0), UInt16)) > 200 Or Cint16(CType(JZDataBuf(0), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If

                ' Same two formulas as the voltage branch, except that curve types 4 and 5, not 9
                ' and 10, select the ratio form here.
                Case 6, 10, 11
                    '电流作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 5 Then
                        ' Same ratio arithmetic and 600..1300 window as the voltage case. Only the
                        ' curve-type test that leads here differs.
                        JZDataBuf(0) = CType((NumericUpDownArr(0).Value * 10) * RXishu.SensorD(0) / (Math.Abs(RValue.SensorD(0) - 1) + 1), Int64)
                        If JZDataBuf(0) < 600 Or JZDataBuf(0) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        ' Same offset arithmetic and -200..200 window as the voltage case, applied
                        ' to every current-type curve other than 4 and 5.
                        JZDataBuf(0) = Cuint16(Cint16(CType(NumericUpDownArr(0).Value * 10, UInt16)) - Cint16(RValue.SensorD(0)) + Cint16(RXishu.SensorD(0)))
                        If Cint16(CType(JZDataBuf(0), UInt16)) > 200 Or Cint16(CType(JZDataBuf(0), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
            End Select

            ' Reached only after input 0 has passed, because any rejection above has already
            ' returned.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    '电压作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 10 Then
                        ' Same rules as input 0, using 传感器2类型 and 传感器2曲线类型 and slot 1.
                        JZDataBuf(1) = CType((NumericUpDownArr(1).Value * 10) * RXishu.SensorD(1) / (Math.Abs(RValue.SensorD(1) - 1) + 1), Int64)
                        If JZDataBuf(1) < 600 Or JZDataBuf(1) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(1) = Cuint16(Cint16(CType(NumericUpDownArr(1).Value * 10, UInt16)) - Cint16(RValue.SensorD(1)) + Cint16(RXishu.SensorD(1)))
                        ' A failure here leaves slot 0 already filled. The buffer is still never
                        ' handed on, because WriteJZData is set only at the very end.
                        If Cint16(CType(JZDataBuf(1), UInt16)) > 200 Or Cint16(CType(JZDataBuf(1), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If

                ' Current-type inputs for the second sensor. As with the first, ratio mode is
                ' chosen by curve types 4 and 5 rather than 9 and 10.
                Case 6, 10, 11
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 5 Then
                        JZDataBuf(1) = CType((NumericUpDownArr(1).Value * 10) * RXishu.SensorD(1) / (Math.Abs(RValue.SensorD(1) - 1) + 1), Int64)
                        If JZDataBuf(1) < 600 Or JZDataBuf(1) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(1) = Cuint16(Cint16(CType(NumericUpDownArr(1).Value * 10, UInt16)) - Cint16(RValue.SensorD(1)) + Cint16(RXishu.SensorD(1)))
                        If Cint16(CType(JZDataBuf(1), UInt16)) > 200 Or Cint16(CType(JZDataBuf(1), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
            End Select

            ' With several bad entries, the operator is told only about the first one reached.
            ' Here that happens only after inputs 0 and 1 have both passed.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    '电压作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 10 Then
                        ' Same rules as input 0, using 传感器3类型 and 传感器3曲线类型 and slot 2.
                        JZDataBuf(2) = CType((NumericUpDownArr(2).Value * 10) * RXishu.SensorD(2) / (Math.Abs(RValue.SensorD(2) - 1) + 1), Int64)
                        If JZDataBuf(2) < 600 Or JZDataBuf(2) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(2) = Cuint16(Cint16(CType(NumericUpDownArr(2).Value * 10, UInt16)) - Cint16(RValue.SensorD(2)) + Cint16(RXishu.SensorD(2)))
                        If Cint16(CType(JZDataBuf(2), UInt16)) > 200 Or Cint16(CType(JZDataBuf(2), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
                ' Current family for the third input, with the same 4-or-5 curve test selecting
                ' the ratio form.
                Case 6, 10, 11
                    '电流作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 5 Then
                        JZDataBuf(2) = CType((NumericUpDownArr(2).Value * 10) * RXishu.SensorD(2) / (Math.Abs(RValue.SensorD(2) - 1) + 1), Int64)
                        If JZDataBuf(2) < 600 Or JZDataBuf(2) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(2) = Cuint16(Cint16(CType(NumericUpDownArr(2).Value * 10, UInt16)) - Cint16(RValue.SensorD(2)) + Cint16(RXishu.SensorD(2)))
                        If Cint16(CType(JZDataBuf(2), UInt16)) > 200 Or Cint16(CType(JZDataBuf(2), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
            End Select

            ' Fourth input, handled exactly like the first three; its entry and readings are at
            ' index 3.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    '电压作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 10 Then
                        ' Same rules as input 0, using 传感器4类型 and 传感器4曲线类型 and slot 3.
                        JZDataBuf(3) = CType((NumericUpDownArr(3).Value * 10) * RXishu.SensorD(3) / (Math.Abs(RValue.SensorD(3) - 1) + 1), Int64)
                        If JZDataBuf(3) < 600 Or JZDataBuf(3) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(3) = Cuint16(Cint16(CType(NumericUpDownArr(3).Value * 10, UInt16)) - Cint16(RValue.SensorD(3)) + Cint16(RXishu.SensorD(3)))
                        If Cint16(CType(JZDataBuf(3), UInt16)) > 200 Or Cint16(CType(JZDataBuf(3), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
                ' Current family for the fourth input. A curve type other than 4 or 5 falls
                ' through to the offset form.
                Case 6, 10, 11
                    '电流作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 5 Then
                        JZDataBuf(3) = CType((NumericUpDownArr(3).Value * 10) * RXishu.SensorD(3) / (Math.Abs(RValue.SensorD(3) - 1) + 1), Int64)
                        If JZDataBuf(3) < 600 Or JZDataBuf(3) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(3) = Cuint16(Cint16(CType(NumericUpDownArr(3).Value * 10, UInt16)) - Cint16(RValue.SensorD(3)) + Cint16(RXishu.SensorD(3)))
                        If Cint16(CType(JZDataBuf(3), UInt16)) > 200 Or Cint16(CType(JZDataBuf(3), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
            End Select

            ' Fifth input, reached only when inputs 0 to 3 have all passed their windows.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    '电压作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 10 Then
                        ' Same rules as input 0, using 传感器5类型 and 传感器5曲线类型 and slot 4.
                        JZDataBuf(4) = CType((NumericUpDownArr(4).Value * 10) * RXishu.SensorD(4) / (Math.Abs(RValue.SensorD(4) - 1) + 1), Int64)
                        If JZDataBuf(4) < 600 Or JZDataBuf(4) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(4) = Cuint16(Cint16(CType(NumericUpDownArr(4).Value * 10, UInt16)) - Cint16(RValue.SensorD(4)) + Cint16(RXishu.SensorD(4)))
                        If Cint16(CType(JZDataBuf(4), UInt16)) > 200 Or Cint16(CType(JZDataBuf(4), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
                ' Current family for the fifth input, using the same window rules as every other
                ' input.
                Case 6, 10, 11
                    '电流作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 5 Then
                        JZDataBuf(4) = CType((NumericUpDownArr(4).Value * 10) * RXishu.SensorD(4) / (Math.Abs(RValue.SensorD(4) - 1) + 1), Int64)
                        If JZDataBuf(4) < 600 Or JZDataBuf(4) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(4) = Cuint16(Cint16(CType(NumericUpDownArr(4).Value * 10, UInt16)) - Cint16(RValue.SensorD(4)) + Cint16(RXishu.SensorD(4)))
                        If Cint16(CType(JZDataBuf(4), UInt16)) > 200 Or Cint16(CType(JZDataBuf(4), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
            End Select

            ' Sixth input, the last one written to the contiguous slots 0 to 5.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    '电压作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 10 Then
                        ' Same rules as input 0, using 传感器6类型 and 传感器6曲线类型 and slot 5.
                        JZDataBuf(5) = CType((NumericUpDownArr(5).Value * 10) * RXishu.SensorD(5) / (Math.Abs(RValue.SensorD(5) - 1) + 1), Int64)
                        If JZDataBuf(5) < 600 Or JZDataBuf(5) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(5) = Cuint16(Cint16(CType(NumericUpDownArr(5).Value * 10, UInt16)) - Cint16(RValue.SensorD(5)) + Cint16(RXishu.SensorD(5)))
                        If Cint16(CType(JZDataBuf(5), UInt16)) > 200 Or Cint16(CType(JZDataBuf(5), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
                ' Current family for the sixth input. After this block, slots 0 to 5 hold computed
                ' or default values.
                Case 6, 10, 11
                    '电流作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 5 Then
                        JZDataBuf(5) = CType((NumericUpDownArr(5).Value * 10) * RXishu.SensorD(5) / (Math.Abs(RValue.SensorD(5) - 1) + 1), Int64)
                        If JZDataBuf(5) < 600 Or JZDataBuf(5) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        JZDataBuf(5) = Cuint16(Cint16(CType(NumericUpDownArr(5).Value * 10, UInt16)) - Cint16(RValue.SensorD(5)) + Cint16(RXishu.SensorD(5)))
                        If Cint16(CType(JZDataBuf(5), UInt16)) > 200 Or Cint16(CType(JZDataBuf(5), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
            End Select


            ' Slots 6 to 11 belong to no input here and are always filled with &HFFFF before the
            ' seventh input is processed. As a result, only slots 0-5 and 12 carry computed
            ' values.
            JZDataBuf(6) = &HFFFF
            JZDataBuf(7) = &HFFFF
            JZDataBuf(8) = &HFFFF
            JZDataBuf(9) = &HFFFF
            JZDataBuf(10) = &HFFFF
            JZDataBuf(11) = &HFFFF

            ' Last input checked. Only if it also passes does control leave the Try and reach the
            ' final assignment.
            Select Case BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    '电压作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 9 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 10 Then
                        ' Same rules as input 0, using 传感器7类型 and 传感器7曲线类型, but the result
                        ' goes to slot 12 rather than slot 6.
                        JZDataBuf(12) = CType((NumericUpDownArr(6).Value * 10) * RXishu.SensorD(6) / (Math.Abs(RValue.SensorD(6) - 1) + 1), Int64)
                        If JZDataBuf(12) < 600 Or JZDataBuf(12) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        ' Offset form for the seventh input. The entry and readings come from
                        ' index 6 while the result goes to slot 12, so changing one index without
                        ' the other would mismatch them.
                        JZDataBuf(12) = Cuint16(Cint16(CType(NumericUpDownArr(6).Value * 10, UInt16)) - Cint16(RValue.SensorD(6)) + Cint16(RXishu.SensorD(6)))
                        If Cint16(CType(JZDataBuf(12), UInt16)) > 200 Or Cint16(CType(JZDataBuf(12), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
                Case 6, 10, 11
                    '电流作为输入
                    If BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 4 Or BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 5 Then
                        ' Ratio form for a current-type seventh input, again reading index 6 and
                        ' writing slot 12.
                        JZDataBuf(12) = CType((NumericUpDownArr(6).Value * 10) * RXishu.SensorD(6) / (Math.Abs(RValue.SensorD(6) - 1) + 1), Int64)
                        If JZDataBuf(12) < 600 Or JZDataBuf(12) > 1300 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    Else
                        ' Offset form for a current-type seventh input. The window check on the
                        ' next line reads slot 12, not slot 6.
                        JZDataBuf(12) = Cuint16(Cint16(CType(NumericUpDownArr(6).Value * 10, UInt16)) - Cint16(RValue.SensorD(6)) + Cint16(RXishu.SensorD(6)))
                        If Cint16(CType(JZDataBuf(12), UInt16)) > 200 Or Cint16(CType(JZDataBuf(12), UInt16)) < -200 Then
                            MsgBox(Common_6100N.Info(ParaSet_6100N.info_Text.误差太大_不能写入), vbInformation, Common_6100N.Info(ParaSet_6100N.info_Text.提示))
                            Return
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Any exception in the conversions or arithmetic ends the click silently, with no
            ' message and WriteJZData left unchanged. A partly filled JZDataBuf is therefore never
            ' flagged.
            Return
        End Try

        ' Reached only when all seven inputs have passed. Storing Mod_Enum_6100N.Addr_Adjust_1081
        ' comes after the buffer is complete, so WriteJZData is never set while JZDataBuf is half
        ' built. While the field stays above zero, the guard at the top of this handler rejects
        ' further clicks.
        ComCmd.WriteJZData = Mod_Enum_6100N.Addr_Adjust_1081
    End Sub
#End Region
End Class
