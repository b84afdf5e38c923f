' Builds a thirteen-slot default calibration buffer from the configured type and curve type of
' seven sensors, then hands it on by setting a write address. Two structures also group the form's
' raw readings and coefficients as parallel UInt16 arrays. The click handler reads shared settings
' from Define_6100N.BigConfig_SensorAlarm_2800, fills the shared Define_6100N.JZDataBuf, and
' assigns ComCmd.WriteJZData last. WriteJZData is also the value the handler checks before doing
' anything, so the buffer must be complete before that assignment. Slots for sensors 1 to 6 come
' first, six fixed slots follow, and sensor 7 sits last.
Imports SmartGen.Common

Partial Public Class Frm_Calibrate_VoltCurrent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups one set of raw readings by measured quantity. Every member is an array that stays
    ''' Nothing until code assigns it, so it must be created before it is indexed.
    ''' </summary>
    Public Structure ReadValue
        Public MainVolt() As UInt16
        Public GenVolt() As UInt16
        Public Current() As UInt16
        Public DCVolt() As UInt16
        Public PFG() As UInt16
        Public SensorR() As UInt16
        Public SensorD() As UInt16
    End Structure

    ''' <summary>
    ''' Declares exactly the same members as ReadValue, but for coefficients, so code that handles
    ''' one can use the same member names and indices for the other.
    ''' </summary>
    Public Structure ReadXishu
        Public MainVolt() As UInt16
        Public GenVolt() As UInt16
        Public Current() As UInt16
        Public DCVolt() As UInt16
        Public PFG() As UInt16
        Public SensorR() As UInt16
        Public SensorD() As UInt16
    End Structure

    ''' <summary>
    ''' Works only when WriteJZData is zero or below, so this handler never rebuilds the shared
    ''' buffer while a write address is still set.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        If Not ComCmd.WriteJZData > 0 Then
            ' New Long(12) gives indices 0 to 12, which is thirteen slots, all starting at 0. A
            ' sensor whose type matches neither Case list below therefore keeps 0 in its slot.
            Define_6100N.JZDataBuf = New Long(12) {}

            ' Rule for each sensor: types 0 to 5 and 7 to 9 get 1000 only for curve type 9 or 10,
            ' and otherwise 0. Example: type 3 with curve type 10 gives 1000, while type 3 with
            ' curve type 4 gives 0.
            Select Case Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 9 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(0) = 1000
                    Else
                        Define_6100N.JZDataBuf(0) = 0
                    End If
                ' Types 6, 10 and 11 switch to a different pair of curve values. Example: type 6
                ' with curve type 4 gives 1000, but type 6 with curve type 10 gives 0.
                Case 6, 10, 11
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 4 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器1曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(0) = 1000
                    Else
                        Define_6100N.JZDataBuf(0) = 0
                    End If
            End Select
            ' Sensors 2 to 6 repeat the same rule. Each one writes the slot equal to its sensor
            ' number minus one, so sensor 2 goes to slot 1 and sensor 6 to slot 5.
            Select Case Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 9 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(1) = 1000
                    Else
                        Define_6100N.JZDataBuf(1) = 0
                    End If
                Case 6, 10, 11
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 4 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器2曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(1) = 1000
                    Else
                        Define_6100N.JZDataBuf(1) = 0
                    End If

            End Select

            Select Case Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 9 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(2) = 1000
                    Else
                        Define_6100N.JZDataBuf(2) = 0
                    End If
                Case 6, 10, 11
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 4 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器3曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(2) = 1000
                    Else
                        Define_6100N.JZDataBuf(2) = 0
                    End If
            End Select

            Select Case Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 9 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(3) = 1000
                    Else
                        Define_6100N.JZDataBuf(3) = 0
                    End If
                Case 6, 10, 11
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 4 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器4曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(3) = 1000
                    Else
                        Define_6100N.JZDataBuf(3) = 0
                    End If
            End Select

            Select Case Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 9 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(4) = 1000
                    Else
                        Define_6100N.JZDataBuf(4) = 0
                    End If
                Case 6, 10, 11
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 4 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器5曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(4) = 1000
                    Else
                        Define_6100N.JZDataBuf(4) = 0
                    End If
            End Select
            Select Case Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 9 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(5) = 1000
                    Else
                        Define_6100N.JZDataBuf(5) = 0
                    End If
                Case 6, 10, 11
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 4 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器6曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(5) = 1000
                    Else
                        Define_6100N.JZDataBuf(5) = 0
                    End If
            End Select


            ' Slots 6 to 11 do not depend on any sensor setting and are always set to 65535, the
            ' largest UInt16 value. They also push sensor 7 out to slot 12.
            Define_6100N.JZDataBuf(6) = 65535
            Define_6100N.JZDataBuf(7) = 65535
            Define_6100N.JZDataBuf(8) = 65535
            Define_6100N.JZDataBuf(9) = 65535
            Define_6100N.JZDataBuf(10) = 65535
            Define_6100N.JZDataBuf(11) = 65535
            ' Sensor 7 uses the same rule as the other sensors but writes the final slot, 12.
            ' Giving it any index from 6 to 11 would overwrite one of the fixed 65535 values.
            Select Case Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7类型).ModValue
                Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 9 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 10 Then
                        Define_6100N.JZDataBuf(12) = 1000
                    Else
                        Define_6100N.JZDataBuf(12) = 0
                    End If
                Case 6, 10, 11
                    If Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 4 Or Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(Config_SensorAlarm_2800.传感器7曲线类型).ModValue = 5 Then
                        Define_6100N.JZDataBuf(12) = 1000
                    Else
                        Define_6100N.JZDataBuf(12) = 0
                    End If
            End Select
            ' Assigned only after all thirteen slots hold their values. If Addr_Adjust_1081 is
            ' above zero, the guard at the top then skips further clicks until WriteJZData is set
            ' back to zero or below.
            ComCmd.WriteJZData = Addr_Adjust_1081
            ' Removes any error icons shown by the form's ErrorProvider, but only once a new
            ' buffer has been built and the write address has been set.
            ErrorProvider1.Clear()
        End If
    End Sub


End Class
