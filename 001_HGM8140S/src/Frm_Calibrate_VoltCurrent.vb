' Runs a calibration window for AC voltages, load current, DC voltages and seven sensor inputs. On
' load it restores saved coefficients and captions, sizes the shared RValue and RXishu arrays, and
' turns on the ComCmd polling flags that drive data reads. Each sensor spinner is then paired with
' a configuration entry through NumericUpDownArr and FlexCureType. On close, polling is switched
' off and the five reference spinners plus the coefficients are saved, so the next Load starts
' from the values the user left.
Imports SmartGen.Common

Imports System.Drawing.Drawing2D

Partial Public Class Frm_Calibrate_VoltCurrent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so handlers in this class can bind to these controls with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown18 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown21 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown24 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown23 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown22 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown20 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label

    ''' <summary>
    ''' Reference values start at 220 in UShort fields, so only whole numbers from 0 to 65535 fit.
    ''' </summary>
    Private Shared Mains_U1 As UShort = 220 '电网电压U
    Private Shared Mains_U2 As UShort = 220
    Private Shared Mains_U3 As UShort = 220
    Private Shared Gen_U1 As UShort = 220   '发电机电压
    Private Shared Gen_U2 As UShort = 220
    Private Shared Gen_U3 As UShort = 220
    ''' <summary>
    ''' Held as Double though the scale is integral, e.g. 250 would stand for 2.50 A under the same
    ''' factor of 100.
    ''' </summary>
    Private Shared Load_I1 As Double = 500   '负载电流
    Private Shared Load_I2 As Double = 500   '500 表示5.00A
    Private Shared Load_I3 As Double = 500
    ''' <summary>
    ''' Seven boxed Integer entries, one for each sensor slot 0 to 6, matching the seven-element
    ''' SensorR and SensorD arrays sized in Load.
    ''' </summary>
    Private Shared SensorDefault() As Object = New Object() {300, 300, 300, 300, 300, 300, 300}
    ''' <summary>
    ''' These defaults are Doubles, unlike the UShort AC values above, so fractional volts such as
    ''' 27.6 can be held.
    ''' </summary>
    Private Shared Voltage_B As Double = 27.6
    Private Shared Voltage_D As Double = 27.6
    Private Shared Voltage_DCZ As Double = 48

    ''' <summary>
    ''' Undoes the Load setup in reverse. The polling flags are cleared before anything is saved,
    ''' and the spinner values go to My.Settings so Load can put them back.
    ''' </summary>
    Private Sub Frm_Calibrate_VoltCurrent_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ComCmd.ReadMonitorData = False
        ComCmd.ReadJZData = False

        My.Settings.MainVolts = NumericUpDown12.Value
        My.Settings.GenVolts = NumericUpDown16.Value
        My.Settings.LoadVolts = NumericUpDown13.Value
        My.Settings.SensorVolts = NumericUpDown14.Value
        My.Settings.BatVolts = NumericUpDown17.Value
        ' Paired with LoadXSValue in Load, so coefficients edited here survive to the next
        ' opening.
        SaveXSValue()

    End Sub

    ''' <summary>
    ''' Sets the captions from the shared language setting, with one branch for simplified Chinese,
    ''' one for traditional Chinese and one fallback. All three branches assign the same group
    ''' boxes, buttons and labels, so no caption from an earlier language is left behind.
    ''' </summary>
    Sub Linguister()
        If (SmartGen.Common.Language = SmartGen.Common._Language.Simp_Chinese) Then

            Me.GroupBox2.Text = "市电电压"
            Me.Button1.Text = "设置"
            Me.Button2.Text = "设置"
            Me.Button3.Text = "设置"
            Me.Button28.Text = "默认值"
            Me.Button20.Text = "设置全部"

            Me.GroupBox3.Text = "发电电压"
            Me.Button6.Text = "设置"
            Me.Button5.Text = "设置"
            Me.Button4.Text = "设置"
            Me.Button29.Text = "默认值"
            Me.Button21.Text = "设置全部"


            Me.GroupBox4.Text = "负载"
            Me.Button9.Text = "设置"
            Me.Button8.Text = "设置"
            Me.Button7.Text = "设置"
            Me.Button30.Text = "默认值"
            Me.Button22.Text = "设置全部"

            Me.GroupBox7.Text = "传感器值系数"
            Me.Button33.Text = "默认值"
            Me.Button27.Text = "设置全部"

            ''DC

            Me.GroupBox6.Text = "电池电压系数"
            Me.Button15.Text = "设置"
            Me.Button19.Text = "设置"
            Me.Button13.Text = "设置"
            Me.Button32.Text = "默认值"
            Me.Button24.Text = "设置全部"
            Me.Label30.Text = "电池电压"
            Me.Label38.Text = "D+电压"
            Me.Label25.Text = "电池组电压"

            Me.GroupBox1.Text = "模块信息"
            Me.Button16.Text = "设置"

            Me.Button50.Text = "恢复默认校准值"
            Me.Button49.Text = "传感器公共端校准(GND)"

            ' These seven labels carry the sensor numbers 1 to 7, matching the seven
            ' NumericUpDownArr slots filled in Load.
            Me.Label23.Text = "可编程1"
            Me.Label20.Text = "可编程2"
            Me.Label22.Text = "可编程3"
            Me.Label32.Text = "可编程4"
            Me.Label34.Text = "可编程5"
            Me.Label36.Text = "可编程6"
            Me.Label40.Text = "可编程7"


            Button12.Text = "设置"
            Button10.Text = "设置"
            Button11.Text = "设置"
            Button14.Text = "设置"
            Button17.Text = "设置"
            Button18.Text = "设置"
            Button23.Text = "设置"
        ElseIf (SmartGen.Common.Language = SmartGen.Common._Language.Trad_Chinese) Then
            Me.GroupBox2.Text = "市電電壓"
            Me.Button1.Text = "設置"
            Me.Button2.Text = "設置"
            Me.Button3.Text = "設置"
            Me.Button28.Text = "默認值"
            Me.Button20.Text = "設置全部"

            Me.GroupBox3.Text = "發電電壓"
            Me.Button6.Text = "設置"
            Me.Button5.Text = "設置"
            Me.Button4.Text = "設置"
            Me.Button29.Text = "默認值"
            Me.Button21.Text = "設置全部"


            Me.GroupBox4.Text = "負載"
            Me.Button9.Text = "設置"
            Me.Button8.Text = "設置"
            Me.Button7.Text = "設置"
            Me.Button30.Text = "默認值"
            Me.Button22.Text = "設置全部"

            Me.GroupBox7.Text = "傳感器值係數"
            Me.Button33.Text = "默認值"
            Me.Button27.Text = "設置全部"

            ''DC

            Me.GroupBox6.Text = "電池電壓係數"
            Me.Button15.Text = "設置"
            Me.Button19.Text = "設置"
            Me.Button13.Text = "設置"
            Me.Button32.Text = "默認值"
            Me.Button24.Text = "設置全部"
            Me.Label30.Text = "電池電壓"
            Me.Label38.Text = "D+電壓"
            Me.Label25.Text = "電池組電壓"

            Me.GroupBox1.Text = "模塊信息"
            Me.Button16.Text = "設置"

            Me.Button50.Text = "恢復默認校準值"
            Me.Button49.Text = "傳感器公共端校準(GND)"


            Me.Label23.Text = "可編程1"
            Me.Label20.Text = "可編程2"
            Me.Label22.Text = "可編程3"
            Me.Label32.Text = "可編程4"
            Me.Label34.Text = "可編程5"
            Me.Label36.Text = "可編程6"
            Me.Label40.Text = "可編程7"


            Button12.Text = "設置"
            Button10.Text = "設置"
            Button11.Text = "設置"
            Button14.Text = "設置"
            Button17.Text = "設置"
            Button18.Text = "設置"
            Button23.Text = "設置"
        Else
            ' Any language value other than the two Chinese ones falls through to English.
            Me.GroupBox2.Text = "Mains Voltage"
            Me.Button1.Text = "Set"
            Me.Button2.Text = "Set"
            Me.Button3.Text = "Set"
            Me.Button28.Text = "Default"
            Me.Button20.Text = "Set All"


            Me.GroupBox3.Text = "Gen Voltage"
            Me.Button6.Text = "Set"
            Me.Button5.Text = "Set"
            Me.Button4.Text = "Set"
            Me.Button29.Text = "Default"
            Me.Button21.Text = "Set All"


            Me.GroupBox4.Text = "Load Current"
            Me.Button9.Text = "Set"
            Me.Button8.Text = "Set"
            Me.Button7.Text = "Set"
            Me.Button30.Text = "Default"
            Me.Button22.Text = "Set All"

            Me.GroupBox7.Text = "Sensor Value"
            Me.Button33.Text = "Default"
            Me.Button27.Text = "Set All"

            ''DC

            Me.GroupBox6.Text = "Voltage"
            Me.Button15.Text = "Set"
            Me.Button19.Text = "Set"
            Me.Button13.Text = "Set"
            Me.Button32.Text = "Default"
            Me.Button24.Text = "Set All"
            Me.Label30.Text = "Bat Volt"
            Me.Label38.Text = "D+ Volt"
            Me.Label25.Text = "Bat Pack"

            Me.GroupBox1.Text = "Module Type"
            Me.Button16.Text = "Set"


            Me.Button50.Text = "Restore default calibration"
            Me.Button49.Text = "Sensor COM Calibrate(GND)"

            Me.Label23.Text = "Sensor 1"
            Me.Label20.Text = "Sensor 2"
            Me.Label22.Text = "Sensor 3"
            Me.Label32.Text = "Sensor 4"
            Me.Label34.Text = "Sensor 5"
            Me.Label36.Text = "Sensor 6"
            Me.Label40.Text = "Sensor 7"

            Button12.Text = "Set"
            Button10.Text = "Set"
            Button11.Text = "Set"
            Button14.Text = "Set"
            Button17.Text = "Set"
            Button18.Text = "Set"
            Button23.Text = "Set"
        End If
    End Sub

    ''' <summary>
    ''' Coefficients are loaded and captions set before the arrays are sized and polling begins. The
    ''' saved spinner values are restored last.
    ''' </summary>
    Private Sub Frm_Calibrate_VoltCurrent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        LoadXSValue()
        Linguister()

        ' Items are appended on every Load. Selecting index 0 makes sure the box never opens with
        ' no selection.
        ComboBox5.Items.Add("HGM6110N/NC/CAN")
        ComboBox5.Items.Add("HGM6120N/NC/CAN")

        ComboBox5.SelectedIndex = 0

        Timer1.Enabled = True

        ' Panel1 starts disabled, and nothing in Load turns it back on.
        Panel1.Enabled = False

        ' ReDim n gives indices 0 to n and drops any earlier contents, so each opening starts
        ' fresh. That means three AC entries, two DC entries, six PFG entries and seven sensor
        ' entries.
        ReDim RValue.MainVolt(2)
        ReDim RValue.GenVolt(2)
        ReDim RValue.Current(2)
        ReDim RValue.DCVolt(1)
        ReDim RValue.PFG(5)


        ReDim RValue.SensorR(6)
        ReDim RValue.SensorD(6)


        ' RXishu is given exactly the same shape as RValue, so the same index refers to the same
        ' channel in both.
        ReDim RXishu.MainVolt(2)
        ReDim RXishu.GenVolt(2)
        ReDim RXishu.Current(2)
        ReDim RXishu.DCVolt(1)
        ReDim RXishu.PFG(5)


        ReDim RXishu.SensorR(6)
        ReDim RXishu.SensorD(6)

        ' One entry per sensor slot, filled by the loop below.
        ReDim FlexCureType(6)
        ' These flags are cleared again in FormClosed, so polling lasts only while the window is
        ' open.
        ComCmd.ReadMonitorData = True
        ComCmd.ReadJZData = True
        Define_6100N.ReadModdataCount = 6

        Timer1.Enabled = True

        ' Collects the seven sensor spinners in slot order, so the loop can address them by index.
        ReDim NumericUpDownArr(6)

        NumericUpDownArr(0) = NumericUpDown18
        NumericUpDownArr(1) = NumericUpDown10
        NumericUpDownArr(2) = NumericUpDown11
        NumericUpDownArr(3) = NumericUpDown20
        NumericUpDownArr(4) = NumericUpDown22
        NumericUpDownArr(5) = NumericUpDown23
        NumericUpDownArr(6) = NumericUpDown24

        ' Sensor settings sit 19 entries apart, starting at entry 1. For example, i = 0 reads
        ' ConfigList(1), i = 1 reads ConfigList(20) and i = 6 reads ConfigList(115), so ConfigList
        ' must have at least 116 entries.
        For i As Integer = 0 To 6

            FlexCureType(i) = Define_6100N.BigConfig_SensorAlarm_2800.ConfigList(1 + i * 19).ModValue

            ' Runs after FlexCureType(i) is stored, so that slot is already filled when the
            ' spinner is initialised.
            SetFlexInitValue(i, NumericUpDownArr(i))

        Next

        ' NumericUpDown.Value throws ArgumentOutOfRangeException outside Minimum to Maximum, so
        ' each stored setting must fit its spinner's range. FormClosed stores the spinner's own
        ' value, which keeps a normal save and restore within range.
        NumericUpDown12.Value = My.Settings.MainVolts
        NumericUpDown16.Value = My.Settings.GenVolts
        NumericUpDown13.Value = My.Settings.LoadVolts
        NumericUpDown14.Value = My.Settings.SensorVolts
        NumericUpDown17.Value = My.Settings.BatVolts

    End Sub
End Class
