' Live status page for a generator controller. A timer copies the latest poll held in RealTimeData
' and RealTimeByteData into labels, switch and lamp pictures, and an alarm list. Five picture
' buttons store remote-control codes in ComCmd.RemoteControl, and six pictures share the same
' hover and press highlighting. Load sets the captions and tooltips for the current language, puts
' dashes in the engine panel, sets ComCmd.ReadMonitorData and starts Timer1; closing stops the
' timer before clearing that flag. Sensor rows take their source and format from a block of
' entries per sensor in BigConfig_SensorAlarm_2800, and every language choice here falls back to
' English for anything other than the two Chinese settings.
Imports SmartGen
Imports SmartGen.Common
Imports SmartGen.SharedFun

Partial Public Class Frm_GenStatus
    Inherits System.Windows.Forms.Form

#Region "发动机增强信息"
    ''' <summary>
    ''' Appends one caption for each set flag. For every index from startID to endID inclusive where
    ''' BitByteN reports True, it adds the entry at that same index from the array for the current
    ''' language, so each array needs at least endID + 1 entries. Equal bounds select a single flag.
    ''' Captions are added in bit order after whatever StrList already holds.
    ''' </summary>
    Private Sub GetAlarmStr(ByRef StrList As List(Of String), ByVal DataB As Byte, ByVal startID As Byte, ByVal endID As Byte, ByVal Str_C() As String, ByVal Str_TW() As String, ByVal Str_E() As String)
        For i As Byte = startID To endID
            If BitByteN(DataB, i) = True Then
                If Language = _Language.Simp_Chinese Then
                    StrList.Add(Str_C(i))
                ElseIf Language = _Language.Trad_Chinese Then
                    StrList.Add(Str_TW(i))
                Else
                    StrList.Add(Str_E(i))
                End If
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Puts the dash placeholder in all ten extra engine labels. The tick repeats this on every
    ''' poll while the engine type is 0, so values read under another engine type never stay on
    ''' screen.
    ''' </summary>
    Private Sub SetInitEngineStrongInfo()
        Label1.Text = "- - -"
        Label2.Text = "- - -"
        Label6.Text = "- - -"
        Label4.Text = "- - -"
        Label5.Text = "- - -"
        Label38.Text = "- - -"
        Label3.Text = "- - -"
        Label40.Text = "- - -"
        Label7.Text = "- - -"
        Label8.Text = "- - -"
    End Sub

    '事件响应 鼠标在控件上按下
    Private Sub PictureBox23_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox28.MouseDown, PictureBox27.MouseDown, PictureBox26.MouseDown, PictureBox25.MouseDown, PictureBox23.MouseDown, PictureBox12.MouseDown
        ' Pressed shade: the same purple as hover, but at alpha 100 instead of 50, so the button
        ' darkens while held down.
        Dim ctrl As PictureBox = CType(sender, PictureBox)
        ctrl.BackColor = Color.FromArgb(100, 172, 0, 247)
    End Sub

    '事件响应 鼠标进入控件
    Private Sub PictureBox23_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox28.MouseEnter, PictureBox27.MouseEnter, PictureBox26.MouseEnter, PictureBox25.MouseEnter, PictureBox23.MouseEnter, PictureBox12.MouseEnter '鼠标进入，设置背景色
        Dim ctrl As PictureBox = CType(sender, PictureBox)
        ' Hover tint at half the press alpha; the hand cursor marks the picture as clickable.
        ctrl.BackColor = Color.FromArgb(50, 172, 0, 247)
        ctrl.Cursor = Cursors.Hand
    End Sub

    ' 鼠标离开控件
    Private Sub PictureBox23_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox28.MouseLeave, PictureBox27.MouseLeave, PictureBox26.MouseLeave, PictureBox25.MouseLeave, PictureBox23.MouseLeave, PictureBox12.MouseLeave
        Dim ctrl As PictureBox = CType(sender, PictureBox)
        ' Leaving clears the tint, whether or not the button was still held down.
        ctrl.BackColor = Color.Transparent
    End Sub

    ' 鼠标在控件上弹起，设置背景色 
    Private Sub PictureBox23_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox28.MouseUp, PictureBox27.MouseUp, PictureBox26.MouseUp, PictureBox25.MouseUp, PictureBox23.MouseUp, PictureBox12.MouseUp
        Dim ctrl As PictureBox = CType(sender, PictureBox)
        ' Release returns to the hover shade rather than to transparent, and MouseLeave clears it
        ' later.
        ctrl.BackColor = Color.FromArgb(50, 172, 0, 247)
    End Sub


    ''' <summary>
    ''' Digital input indicator: a set flag shows the closed-switch image and a clear flag the
    ''' open-switch image.
    ''' </summary>
    Private Sub SetInputPic(ByVal Bit As Byte, ByVal N As Byte, ByVal Pbox As PictureBox)
        If SharedFun.BitByteN(Bit, N) Then
            Pbox.Image = My.Resources.开关_合
        Else
            Pbox.Image = My.Resources.开关_断
        End If
    End Sub

#Region "远程控制"
    ''' <summary>
    ''' Lamp indicator used for outputs, alarms and modes alike: a set flag shows the lit LED image
    ''' and a clear flag the unlit one.
    ''' </summary>
    Private Sub SetOutputPic(ByVal Bit As Byte, ByVal N As Byte, ByVal Pbox As PictureBox)
        If SharedFun.BitByteN(Bit, N) Then
            Pbox.Image = My.Resources.LED亮
        Else
            Pbox.Image = My.Resources.Green_Ulight
        End If
    End Sub

    ' 停机
    Private Sub PictureBox25_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox25.Click
        ' Each button handler only stores its code in ComCmd.RemoteControl, so clicking another
        ' button overwrites the stored code.
        ComCmd.RemoteControl = 4
    End Sub
    ' 合、分闸
    Private Sub PictureBox27_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox27.Click
        ComCmd.RemoteControl = 1
    End Sub
    ' 手动
    Private Sub PictureBox26_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox26.Click
        ComCmd.RemoteControl = 5
    End Sub
    ' 自动
    Private Sub PictureBox28_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox28.Click
        ComCmd.RemoteControl = 2
    End Sub

#End Region


#Region "传感器信息"

#End Region

    ''' <summary>
    ''' Fills one sensor row from its configuration block. Each sensor owns 19 consecutive
    ''' ConfigList entries: entry 0 of the block holds the type and entry 1 chooses the data source.
    ''' The type decides whether the row is enabled and which SharedFun formatter turns the raw word
    ''' into text. A type not listed in the Select leaves both labels as they were.
    ''' </summary>
    Private Sub GetSensor(ByVal sensorNum As Integer, ByVal nameLabel As Label, ByVal valueLabel As Label)
        ' Sensor 1 starts at 0 and sensor 2 at 19, so sensor 2 reads its type from ConfigList(19)
        ' and its source flag from ConfigList(20).
        Dim StartIndex As Integer = (sensorNum - 1) * 19

        Dim sensorType As UInt16 = BigConfig_SensorAlarm_2800.ConfigList(0 + StartIndex).ModValue
        Select Case sensorType
            ' Type 0 greys out the row and dashes the value, so an unused sensor shows no stale
            ' reading.
            Case 0
                nameLabel.Enabled = False
                valueLabel.Enabled = False
                valueLabel.Text = "- - -"
            Case 1, 3, 4, 7 'XXXX℃
                nameLabel.Enabled = True
                valueLabel.Enabled = True
                ' When entry 1 is 0 the reading is looked up by type from Monitor.传感器位置1数值_CAN (141),
                ' so type 3 reads index 143. Otherwise it is looked up by sensor from
                ' Monitor.可编程1数值 (126), so sensor 4 reads index 129.
                If BigConfig_SensorAlarm_2800.ConfigList(1 + StartIndex).ModValue = 0 Then
                    valueLabel.Text = SharedFun.GetTempValue(RealTimeData(Monitor.传感器位置1数值_CAN + sensorType - 1), 0)
                Else '可编程传感器
                    valueLabel.Text = SharedFun.GetTempValue(RealTimeData(Monitor.可编程1数值 + sensorNum - 1), 0)
                End If
            ' Pressure types use the same two sources as the temperature branch and differ only in
            ' going through GetPressValue.
            Case 2, 5, 8, 9 'XXXX.X Bar
                nameLabel.Enabled = True
                valueLabel.Enabled = True
                If BigConfig_SensorAlarm_2800.ConfigList(1 + StartIndex).ModValue = 0 Then
                    valueLabel.Text = SharedFun.GetPressValue(RealTimeData(Monitor.传感器位置1数值_CAN + sensorType - 1), 0)
                Else '可编程传感器
                    valueLabel.Text = SharedFun.GetPressValue(RealTimeData(Monitor.可编程1数值 + sensorNum - 1), 0)
                End If
            ' Flow and level types use the same source choice, but their formatters take no second
            ' argument.
            Case 6 'XXXL/S
                nameLabel.Enabled = True
                valueLabel.Enabled = True
                If BigConfig_SensorAlarm_2800.ConfigList(1 + StartIndex).ModValue = 0 Then
                    valueLabel.Text = SharedFun.GetFlowValue(RealTimeData(Monitor.传感器位置1数值_CAN + sensorType - 1))
                Else '可编程传感器
                    valueLabel.Text = SharedFun.GetFlowValue(RealTimeData(Monitor.可编程1数值 + sensorNum - 1))
                End If
            Case 10, 11 'XXXL
                nameLabel.Enabled = True
                valueLabel.Enabled = True
                If BigConfig_SensorAlarm_2800.ConfigList(1 + StartIndex).ModValue = 0 Then
                    valueLabel.Text = SharedFun.GetLevelValue(RealTimeData(Monitor.传感器位置1数值_CAN + sensorType - 1))
                Else '可编程传感器
                    valueLabel.Text = SharedFun.GetLevelValue(RealTimeData(Monitor.可编程1数值 + sensorNum - 1))
                End If
        End Select

    End Sub

#Region "多语言设置"
    ''' <summary>
    ''' Sets every fixed caption for one of three languages; any Language value other than
    ''' simplified or traditional Chinese gets the English texts. The three branches assign the same
    ''' controls in the same order, so a caption added to one branch must also be added to the other
    ''' two.
    ''' </summary>
    Private Sub Linguister()
        If Language = _Language.Simp_Chinese Then
            GroupBox2.Text = "发动机信息"        '状态信息.发动机信息
            Label110.Text = "发动机转速"     '状态信息.发动机转速
            Label113.Text = "电池电压"     '状态信息.电池电压
            Label114.Text = "D+电压"      '状态信息.D+电压
            Label44.Text = "电池组电压"
            Label47.Text = "可编程传感器" '状态信息.可编程传感器

            '状态信息.传感器信息
            GroupBox1.Text = "传感器信息"
            '状态信息.传感器1
            Label27.Text = "传感器1"
            '状态信息.传感器2
            Label28.Text = "传感器2"
            '状态信息.传感器3
            Label29.Text = "传感器3"
            '状态信息.传感器4
            Label47.Text = "传感器4"
            '状态信息.传感器5
            Label60.Text = "传感器5"
            '状态信息.传感器6
            Label59.Text = "传感器6"
            '状态信息.传感器7
            Label58.Text = "传感器7"

            ' 液压信息 状态信息.发动机增强信息
            GroupBox11.Text = "发动机增强信息"  '状态信息.发动机增强信息

            Label104.Text = "冷却液压力"  '状态信息.冷却液压力 
            Label105.Text = "燃油压力"  '状态信息.燃油压力
            Label107.Text = "涡轮压力"  '状态信息.涡轮压力
            Label109.Text = "进气口温度" '状态信息.进气口温度
            Label108.Text = "排气口温度" '状态信息.排气口温度
            Label37.Text = "冷却液位"           '状态信息.冷却液位
            Label106.Text = "燃油温度"
            Label39.Text = "机油温度"
            Label112.Text = "燃油消耗"              '状态信息.燃油消耗
            Label111.Text = "累计燃油消耗"          '状态信息.累计燃油消耗

            ' 相关故障报警
            GroupBox13.Text = " 报警"
            Label43.Text = "停机报警"  ':矩形16.TextString      
            Label46.Text = "警告"  ':矩形18.TextString   
            Label50.Text = "跳闸停机"  ':矩形15.TextString    
            Label49.Text = "跳闸报警"  ':矩形19.TextString

            ' 开关量输入
            GroupBox17.Text = "输入口"

            Label56.Text = "输入口 1"  ':矩形26.TextString
            Label66.Text = "输入口 2"  ':矩形10.TextString    
            Label55.Text = "输入口 3"  ':矩形24.TextString    
            Label54.Text = "输入口 4"  ':矩形23.TextString    
            Label53.Text = "输入口 5"  ':矩形22.TextString    
            Label31.Text = "输入口 6"  ':矩形21.TextString    
            Label19.Text = "紧急停机"  ':矩形32.TextString    

            ' 显示维护信息

            GroupBox3.Text = "维护倒计时"

            ' 模块信息
            ' 状态信息.模块信息
            GroupBox9.Text = "模块信息"
            Label117.Text = "模块日期"
            Label119.Text = "模块时间"
            Label12.Text = "软件版本"
            Label13.Text = "硬件版本"
            Label14.Text = "发布日期"


            ' 显示输出口
            GroupBox16.Text = "输出口"

            Label42.Text = "输出口 1"  '矩形2.TextString
            Label21.Text = "输出口 2" '矩形15.TextString
            Label22.Text = "输出口 3"  '矩形18.TextString
            Label23.Text = "输出口 4"  '矩形19.TextString
            Label35.Text = "输出口 5"  '矩形20.TextString
            Label63.Text = "输出口 6"  '矩形22.TextString
            Label62.Text = "输出口 7"  '矩形24.TextString
            Label25.Text = "燃油继电器输出"  '状态信息.燃油继电器输出
            Label26.Text = "起动继电器输出"  '状态信息.起动继电器输出

            ' 显示累计运行
            GroupBox8.Text = "累计开机"
            Label93.Text = "时间"  '状态信息.时间
            Label94.Text = "次数"  '状态信息.次数

            '工作状态
            GroupBox4.Text = "发电机状态"
            Label16.Text = "停机复位"  'WorkState0.TextString
            Label17.Text = "自动"  'WorkState2.TextString    
            Label18.Text = "合/分闸"  'WorkState5.TextString    
            Label36.Text = "手动"  'WorkState1.TextString   
            Label41.Text = "起动"   'WorkState3.TextString   
            Label51.Text = "远程模式" 'WorkState10.TextString   

        ElseIf Language = _Language.Trad_Chinese Then
            GroupBox2.Text = "發動機信息"        '状态信息.发动机信息
            Label110.Text = "發動機轉速"     '状态信息.发动机转速
            Label113.Text = "電池電壓"     '状态信息.電池电压
            Label114.Text = "D+電壓"      '状态信息.D+电压
            Label44.Text = "電池組電壓"
            Label47.Text = "可編程傳感器" '状态信息.可编程传感器

            '状态信息.传感器信息
            GroupBox1.Text = "傳感器信息" 'State_Sensor
            '状态信息.传感器1
            Label27.Text = "傳感器1"
            '状态信息.传感器2
            Label28.Text = "傳感器2"
            '状态信息.传感器3
            Label29.Text = "傳感器3"
            '状态信息.传感器4
            Label47.Text = "傳感器4"
            '状态信息.传感器5
            Label60.Text = "傳感器5"
            '状态信息.传感器6
            Label59.Text = "傳感器6"
            '状态信息.传感器7
            Label58.Text = "傳感器7"
            ' 液压信息 状态信息.发动机增强信息
            GroupBox11.Text = "發動機增强信息"  '状态信息.发动机增强信息

            Label104.Text = "冷却液壓力"  '状态信息.冷却液压力 
            Label105.Text = "燃油壓力"  '状态信息.燃油压力
            Label107.Text = "渦輪壓力"  '状态信息.涡轮压力
            Label109.Text = "進氣口溫度" '状态信息.进气口温度
            Label108.Text = "排氣口溫度" '状态信息.排气口温度
            Label37.Text = "冷却液位"           '状态信息.冷却液位
            Label106.Text = "燃油溫度"
            Label39.Text = "機油溫度"
            Label112.Text = "燃油消耗"              '状态信息.燃油消耗
            Label111.Text = "累計燃油消耗"          '状态信息.累计燃油消耗

            ' 相关故障报警
            GroupBox13.Text = " 報警"
            Label43.Text = "停機報警"  ':矩形16.TextString
            Label46.Text = "警告"  ':矩形18.TextString
            Label50.Text = "跳閘停機"  ':矩形15.TextString
            Label49.Text = "跳閘報警"  ':矩形19.TextString

            ' 开关量输入
            GroupBox17.Text = "輸入口" '状态信息.状态信息.開關量輸入

            Label56.Text = "輸入口 1"  ':矩形26.TextString
            Label66.Text = "輸入口 2"  ':矩形10.TextString
            Label55.Text = "輸入口 3"  ':矩形24.TextString
            Label54.Text = "輸入口 4"  ':矩形23.TextString
            Label53.Text = "輸入口 5"  ':矩形22.TextString
            Label31.Text = "輸入口 6"  ':矩形21.TextString
            Label19.Text = "緊急停機"  ':矩形32.TextString

            ' 显示维护信息

            GroupBox3.Text = "維護倒計時"

            ' 模块信息
            ' 状态信息.模块信息
            GroupBox9.Text = "模塊信息"
            Label117.Text = "模塊日期"
            Label119.Text = "模塊時間"
            Label12.Text = "軟件版本"
            Label13.Text = "硬件版本"
            Label14.Text = "發布日期"

            ' 显示输出口
            GroupBox16.Text = "輸出口" '状态信息.状态信息.輸出口

            Label42.Text = "輸出口 1"  '矩形2.TextString
            Label21.Text = "輸出口 2" '矩形15.TextString
            Label22.Text = "輸出口 3"  '矩形18.TextString
            Label23.Text = "輸出口 4"  '矩形19.TextString
            Label35.Text = "輸出口 5"  '矩形20.TextString
            Label63.Text = "輸出口 6"  '矩形22.TextString
            Label62.Text = "輸出口 7"  '矩形24.TextString
            Label25.Text = "燃油繼電器輸出"  '状态信息.燃油继电器输出
            Label26.Text = "起動繼電器輸出"  '状态信息.起动继电器输出

            ' 显示累计运行
            GroupBox8.Text = "累計開機"
            Label93.Text = "時間"  '状态信息.时间
            Label94.Text = "次數"  '状态信息.次数

            '工作状态
            GroupBox4.Text = "發電機狀態"
            Label16.Text = "停機複位"  'WorkState0.TextString
            Label17.Text = "自動"  'WorkState2.TextString
            Label18.Text = "合/分閘"  'WorkState5.TextString
            Label36.Text = "手動"  'WorkState1.TextString   
            Label41.Text = "起動"   'WorkState3.TextString   
            Label51.Text = "遠程模式" 'WorkState10.TextString 
        Else
            GroupBox2.Text = "Engine Info"        '状态信息.发动机信息
            Label110.Text = "Engine Speed"     '状态信息.发动机转速
            Label113.Text = "Battery Volt."     '状态信息.电池电压
            Label114.Text = "D+ Voltage"      '状态信息.D+电压
            Label44.Text = "Battery Pack"
            Label47.Text = "Flexible" '状态信息.可编程传感器

            '状态信息.传感器信息
            GroupBox1.Text = "Sensor Info"
            '状态信息.传感器1
            Label27.Text = "Sensor 1"
            '状态信息.传感器2
            Label28.Text = "Sensor 2"
            '状态信息.传感器3
            Label29.Text = "Sensor 3"
            '状态信息.传感器4
            Label47.Text = "Sensor 4"
            '状态信息.传感器5
            Label60.Text = "Sensor 5"
            '状态信息.传感器6
            Label59.Text = "Sensor 6"
            '状态信息.传感器7
            Label58.Text = "Sensor 7"

            ' 液压信息 状态信息.发动机增强信息
            GroupBox11.Text = "More Info"  '状态信息.发动机增强信息

            Label104.Text = "Coolant Press."  '状态信息.冷却液压力 
            Label105.Text = "Fuel Press."  '状态信息.燃油压力
            Label107.Text = "Turbo Press."  '状态信息.涡轮压力
            Label109.Text = "Inlet Temp" '状态信息.进气口温度
            Label108.Text = "Exhaust Temp" '状态信息.排气口温度
            Label37.Text = "Coolant Level"           '状态信息.冷却液位
            Label106.Text = "Fuel Temp"
            Label39.Text = "Oil Temp"
            Label112.Text = "Fuel Consume"              '状态信息.燃油消耗
            Label111.Text = "Total Consume"          '状态信息.累计燃油消耗

            ' 相关故障报警
            GroupBox13.Text = "Alarms"
            Label43.Text = "Shutdown"  ':矩形16.TextString
            Label46.Text = "Warn"  ':矩形18.TextString
            ' With mnemonics on, as a Label has by default, a single ampersand marks an access
            ' key, so the doubled one is displayed as one ampersand.
            Label50.Text = "Trip&&stop"  ':矩形15.TextString
            Label49.Text = "Trip warn"  ':矩形19.TextString

            ' 开关量输入
            GroupBox17.Text = "Digital Inputs"

            Label56.Text = "Input 1"  ':矩形26.TextString
            Label66.Text = "Input 2"  ':矩形10.TextString
            Label55.Text = "Input 3"  ':矩形24.TextString
            Label54.Text = "Input 4"  ':矩形23.TextString
            Label53.Text = "Input 5"  ':矩形22.TextString
            Label31.Text = "Input 6"  ':矩形21.TextString
            Label19.Text = "Emergency Stop"  ':矩形32.TextString

            ' 显示维护信息

            GroupBox3.Text = "Next Maintenance Time"

            ' 模块信息
            ' 状态信息.模块信息
            GroupBox9.Text = "Module Info"
            Label117.Text = "Date"
            Label119.Text = "Time"
            Label12.Text = "Software"
            Label13.Text = "Hardware"
            Label14.Text = "Issue Date"


            ' 显示输出口
            GroupBox16.Text = "Output"

            Label42.Text = "Output 1"  '矩形2.TextString
            Label21.Text = "Output 2" '矩形15.TextString
            Label22.Text = "Output 3"  '矩形18.TextString
            Label23.Text = "Output 4"  '矩形19.TextString
            Label35.Text = "Output 5"  '矩形20.TextString
            Label63.Text = "Output 6"  '矩形22.TextString
            Label62.Text = "Output 7"  '矩形24.TextString
            Label25.Text = "Fuel Relay"  '状态信息.燃油继电器输出
            Label26.Text = "Start Relay"  '状态信息.起动继电器输出

            ' 显示累计运行
            GroupBox8.Text = "Accumulation Run"
            Label93.Text = "Time"  '状态信息.时间
            Label94.Text = "Starts"  '状态信息.次数

            '工作状态
            GroupBox4.Text = "Generator Status"
            Label16.Text = "Stop"  'WorkState0.TextString
            Label17.Text = "Auto"  'WorkState2.TextString
            Label18.Text = "C/O"  'WorkState5.TextString
            Label36.Text = "Manual"  'WorkState1.TextString   
            Label41.Text = "Start"   'WorkState3.TextString
            Label51.Text = "Remote Mode" 'WorkState10.TextString
        End If
    End Sub

    ''' <summary>
    ''' Attaches the tooltip for the current language, with the same English fallback as the
    ''' captions.
    ''' </summary>
    Private Sub SetTip(ByRef pic As PictureBox, ByVal str_C As String, ByVal str_TW As String, ByVal str_E As String)
        If Language = _Language.Simp_Chinese Then
            ToolTip1.SetToolTip(pic, str_C)
        ElseIf Language = _Language.Trad_Chinese Then
            ToolTip1.SetToolTip(pic, str_TW)
        Else
            ToolTip1.SetToolTip(pic, str_E)
        End If
    End Sub

#End Region

    Private Sub Frm_GenStatus_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Every resize sets the horizontal scroll back to the start, so the panel position set in
        ' SizeChanged is measured from the left edge.
        Me.HorizontalScroll.Value = 0
    End Sub

    Private Sub Frm_GenStatus_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Centres Panel1 when the form is wider: a form 1200 wide with a panel 1000 wide gives
        ' Left = 100. The quotient is a Double and is rounded when stored in Left. A narrower form
        ' pins the panel 10 pixels from the left.
        If Me.Width > Panel1.Width Then
            Me.HorizontalScroll.Value = 0
            Panel1.Left = (Me.Width - Panel1.Width) / 2
        Else
            Me.HorizontalScroll.Value = 0
            Panel1.Left = 10
        End If
    End Sub

    Private Sub PictureBox12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox12.Click
        ' Code for the button whose tooltip, set in Load, reads Start; this button shares the
        ' hover handlers with the mode buttons.
        ComCmd.RemoteControl = 6
    End Sub
    Private Sub Frm_GenStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Captions, tooltips and placeholders come first, and only then the polling flag and
        ' Timer1, so the first tick finds every label already set up.
        Linguister()
        SetTip(PictureBox25, "停机", "停機", "Stop")
        SetTip(PictureBox27, "合/分闸", "合/分閘", "Close/Open")
        SetTip(PictureBox26, "手动", "手動", "Manual")
        SetTip(PictureBox28, "自动", "自動", "Auto")
        SetTip(PictureBox12, "起动", "起動", "Start")
        SetInitEngineStrongInfo()
        ComCmd.ReadMonitorData = True
        Define_6100N.ReadModdataCount = 6
        Timer1.Enabled = True
    End Sub

    Private Sub Frm_GenStatus_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The timer stops before polling is switched off, so no tick runs after ReadMonitorData is
        ' cleared.
        Timer1.Enabled = False
        ComCmd.ReadMonitorData = False
    End Sub

    ''' <summary>
    ''' Shows the last poll: words of RealTimeData by their Monitor offset, flags by their bit in
    ''' RealTimeByteData(group), JianKong1 being group 0.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Engine speed is shown as the raw word. The voltages go through GetMonitorValue with 1 as
        ' the second argument, the same value used for fuel consumption, while the versions below
        ' use 2.
        Label120.Text = RealTimeData(Monitor.转速) & " RPM"
        Label121.Text = GetMonitorValue(RealTimeData(Monitor.电池电压), 1) & " V"
        Label122.Text = GetMonitorValue(RealTimeData(Monitor.D正电压), 1) & " V"
        Label123.Text = GetMonitorValue(RealTimeData(Monitor.电池组电压值), 1) & " V"

        ' Each row pairs a sensor number with its caption and value labels; the caption label is
        ' passed so GetSensor can grey out an unused sensor.
        GetSensor(1, Label27, Label124)
        GetSensor(2, Label28, Label125)
        GetSensor(3, Label29, Label126)
        GetSensor(4, Label47, Label127)
        GetSensor(5, Label60, Label128)
        GetSensor(6, Label59, Label129)
        GetSensor(7, Label58, Label130)

        ' A conventional engine (type 0) sends none of the further values.
        If BigConfig_2000.ConfigList(Config_2000.发动机类型).ModValue = 0 Then
            SetInitEngineStrongInfo()
        Else
            Label1.Text = GetPressValue(RealTimeData(Monitor.冷却液压力), 0)
            Label2.Text = GetPressValue(RealTimeData(Monitor.燃油压力), 0)
            Label6.Text = GetPressValue(RealTimeData(Monitor.涡轮压力), 0)
            Label4.Text = GetTempValue(RealTimeData(Monitor.进气口温度), 0)
            Label5.Text = GetTempValue(RealTimeData(Monitor.排气口温度), 0)
            Label38.Text = RealTimeData(Monitor.冷却液位) & " %"
            Label3.Text = GetTempValue(RealTimeData(Monitor.燃油温度), 0)
            Label40.Text = GetTempValue(RealTimeData(Monitor.机油温度), 0)
            Label7.Text = GetMonitorValue(RealTimeData(Monitor.燃油消耗), 1) & " L/h"
            ' Total fuel is a 32-bit count split into two words. High 2 and low 100 give 2 * 65536
            ' + 100 = 131172, shown as 13117.2 L. The Long literal does the product in Long
            ' arithmetic.
            Label8.Text = Format((RealTimeData(Monitor.累计燃油消耗高位) * 65536L + RealTimeData(Monitor.累计燃油消耗低位)) / 10, "0.0") & " L"
        End If

        ' Group 7 holds the six programmable inputs and the emergency stop, all drawn as switch
        ' images.
        Dim b As Byte = RealTimeByteData(JianKong.JianKong7)
        SetInputPic(b, JianKong7.可编程输入口1, PictureBox11)
        SetInputPic(b, JianKong7.可编程输入口2, PictureBox13)
        SetInputPic(b, JianKong7.可编程输入口3, PictureBox14)
        SetInputPic(b, JianKong7.可编程输入口4, PictureBox15)
        SetInputPic(b, JianKong7.可编程输入口5, PictureBox16)
        SetInputPic(b, JianKong7.可编程输入口6, PictureBox17)
        SetInputPic(b, JianKong7.紧急停机输入, PictureBox18)

        b = RealTimeByteData(JianKong.JianKong8)
        SetOutputPic(b, JianKong8.可编程输出口1, PictureBox19)
        SetOutputPic(b, JianKong8.可编程输出口2, PictureBox20)
        SetOutputPic(b, JianKong8.可编程输出口3, PictureBox21)
        SetOutputPic(b, JianKong8.可编程输出口4, PictureBox22)
        SetOutputPic(b, JianKong8.可编程输出口5, PictureBox24)
        ' Outputs 6 and 7 are in group 9 and are read inline, so b still holds group 8 for the
        ' fuel and start relay flags that follow.
        SetOutputPic(RealTimeByteData(JianKong.JianKong9), JianKong9.可编程输出口6, PictureBox29)
        SetOutputPic(RealTimeByteData(JianKong.JianKong9), JianKong9.可编程输出口7, PictureBox30)
        SetOutputPic(b, JianKong8.燃油继电器输出, PictureBox31)
        SetOutputPic(b, JianKong8.起动继电器输出, PictureBox32)
        SetOutputPic(b, JianKong8.起动继电器输出, PictureBox5)

        ' Group 1 feeds the four common alarm lamps plus the on-load and remote-mode lamps, and
        ' group 6 the stop, auto and manual mode lamps.
        b = RealTimeByteData(JianKong.JianKong1)
        SetOutputPic(b, JianKong1.公共停机报警, PictureBox7)
        SetOutputPic(b, JianKong1.公共警告报警, PictureBox8)
        SetOutputPic(b, JianKong1.公共跳闸停机, PictureBox9)
        SetOutputPic(b, JianKong1.公共跳闸不停机, PictureBox10)
        SetOutputPic(b, JianKong1.发电带负载, PictureBox4)
        SetOutputPic(b, JianKong1.远程模式, PictureBox6)
        b = RealTimeByteData(JianKong.JianKong6)
        SetOutputPic(b, JianKong6.系统在停机模式, PictureBox1)
        SetOutputPic(b, JianKong6.系统在自动模式, PictureBox2)
        SetOutputPic(b, JianKong6.系统在手动模式, PictureBox3)

        ' The alarm flags: groups 2 to 5 and 11 to 22 whole, and the alarms of groups 6 and 10.
        Dim alarms As New List(Of String)
        ' The same FlagNames array is passed for all three languages, so the alarm captions here
        ' do not follow Language. The empty case keeps the input and output groups 7 to 9, which
        ' are drawn above, out of the list.
        For g As Integer = JianKong.JianKong2 To JianKong.JianKong22
            Dim names() As String = FlagNames(g)
            Select Case g
                Case JianKong.JianKong6
                    ' Only the group 6 bits from 维护时间到停机报警 to 过功率停机报警 inclusive are listed.
                    GetAlarmStr(alarms, RealTimeByteData(g), JianKong6.维护时间到停机报警, JianKong6.过功率停机报警, names, names, names)
                Case JianKong.JianKong10
                    GetAlarmStr(alarms, RealTimeByteData(g), JianKong10.发电过压, JianKong10.发电过流警告, names, names, names)
                    ' A second call with equal bounds appends the ECU warning flag on its own,
                    ' after the range above.
                    GetAlarmStr(alarms, RealTimeByteData(g), JianKong10.ECU警告, JianKong10.ECU警告, names, names, names)
                Case JianKong.JianKong7, JianKong.JianKong8, JianKong.JianKong9
                Case Else
                    GetAlarmStr(alarms, RealTimeByteData(g), 0, 7, names, names, names)
            End Select
        Next
        ' The list is rebuilt only when the captions or their order change. A steady alarm state
        ' therefore does not clear the ListBox on every tick and lose its selection and scroll
        ' position.
        If Not alarms.SequenceEqual(ListBox1.Items.Cast(Of String)()) Then
            ListBox1.Items.Clear()
            ListBox1.Items.AddRange(alarms.ToArray())
        End If

        Label131.Text = RealTimeData(Monitor.维护倒计时小时) & " h"
        Label132.Text = RealTimeData(Monitor.维护倒计时分) & " min"
        ' Running hours combine two words in the same way as total fuel; minutes and seconds are
        ' padded to two digits. For example, high 0, low 125, 7 min and 3 s shows as 125:07:03.
        Label133.Text = (RealTimeData(Monitor.油机运行累计小时高位) * 65536L + RealTimeData(Monitor.油机运行累计小时低位)) & ":" & _
            Format(RealTimeData(Monitor.油机运行累计分钟), "00") & ":" & Format(RealTimeData(Monitor.油机运行累计秒种), "00")
        ' The start count is a two-word value combined in the same way.
        Label134.Text = RealTimeData(Monitor.累计开机次数高位) * 65536L + RealTimeData(Monitor.累计开机次数低位)
        ' The year word is an offset added to 2000 and padded to four digits; month and day are
        ' padded to two.
        Label135.Text = Format(2000 + RealTimeData(Monitor.控制器时间年), "0000") & "-" & Format(RealTimeData(Monitor.控制器时间月), "00") & "-" & Format(RealTimeData(Monitor.控制器时间日), "00")
        ' Controller time, with each part padded to two digits.
        Label136.Text = Format(RealTimeData(Monitor.控制器时间时), "00") & ":" & Format(RealTimeData(Monitor.控制器时间分), "00") & ":" & Format(RealTimeData(Monitor.控制器时间秒), "00")
        ' Versions go through GetMonitorValue with 2 as the second argument and get a V prefix.
        Label137.Text = "V" & GetMonitorValue(RealTimeData(Monitor.软件版本), 2)
        Label138.Text = "V" & GetMonitorValue(RealTimeData(Monitor.控制器硬件版本), 2)
        ' The issue date uses the same year offset and padding as the controller date.
        Label139.Text = Format(2000 + RealTimeData(Monitor.发布年), "0000") & "-" & Format(RealTimeData(Monitor.发布月), "00") & "-" & Format(RealTimeData(Monitor.发布日), "00")
    End Sub
End Class
