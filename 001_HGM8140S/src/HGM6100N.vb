' Builds a localized navigation tree, opens the settings or monitoring form that matches the
' selected node, and saves or loads the shared parameter blocks and custom strings as an indented
' XML file. Node keys are the same in every language, and TreeViewEvents matches only on those
' keys. The inherited field fr holds the one open form: TreeViewEvents replaces it, and SaveFile
' and LoadFile toggle its Enabled state around their ReadValueFlag change. SaveFile writes each
' block's entries as numbered children, and LoadBigConfig reads them back by position, so the
' entries inside a block must stay in the same order. ConvertConfigFile fills two blocks from
' fixed-width text and saves them under the first free numbered .hgm name.
Imports System.Xml
Imports SmartGen

Public Class HGM6100N
    Inherits SmartGen.Common

    ''' <summary>
    ''' The optional flag decides whether the shared configuration name is overwritten, while the
    ''' monitor name is always set. Both names are assigned before the parameter and curve
    ''' initialisers run, and ComCmd.ReadUcode is set last.
    ''' </summary>
    Public Sub New(ByVal _Name As String, Optional ByVal ifSetContrName As Boolean = True)
        If ifSetContrName = True Then SmartGen.Common.ContrConfigName = _Name
        ContrMonitorName = _Name
        Initvalue_6100N.SetInitvalue() '初始化参数
        Mod_SersorPoint.Initial_CurvePoint()

        ComCmd.ReadUcode = True
    End Sub

    ''' <summary>
    ''' Clears the tree and rebuilds it. The three language branches add the same keys in the same
    ''' order and differ only in display text, so a new page needs the same key in all three
    ''' branches, or TreeViewEvents will receive it in only one language.
    ''' </summary>
    Public Overrides Sub LoadTree(ByRef TV As System.Windows.Forms.TreeView)
        TV.Nodes.Clear()


        Select Case Common.Language
            Case _Language.Simp_Chinese
                '加载中文

                TV.Nodes.Add("Config", "模块配置")
                With TV.Nodes("Config").Nodes
                    .Add("Module", "模块设置")
                    ' The Mains page is added only when the configured name is exactly "HGM6120N".
                    ' For any other name, Gens follows Module directly and TreeViewEvents never
                    ' receives "Mains".
                    If ContrConfigName = "HGM6120N" Then
                        .Add("Mains", "市电")
                    End If
                    .Add("Gens", "发电")
                    .Add("Timer", "定时器设置")
                    .Add("Engine", "发动机设置")
                    .Add("Load", "负载设置")
                    .Add("Switch", "开关设置")
                    .Add("Sensor", "模拟传感器设置")
                    .Add("Input", "开关量输入口设置")
                    .Add("Output", "继电器输出口设置")
                    .Add("Frm_4_20mA", "4-20mA输出")
                    .Add("Frm_Valve", "阀门控制")
                    .Add("Scheduled Run", "定时开机设置")
                    .Add("Scheduled Not Run", "定时不开机设置")
                    .Add("MasterSlave", "主备循环开机设置")
                    .Add("Maintenance", "维护设置")
                End With
                ' Nodes("Output") resolves to the Output page just added under Config. That page
                ' then gets a first child also keyed Output, so both the parent and this child
                ' open Frm_Output.
                With TV.Nodes("Config").Nodes("Output").Nodes
                    .Add("Output", "继电器输出口设置")
                    .Add("UserOutput1", "自定义时间段输出1")
                    .Add("UserOutput2", "自定义时间段输出2")
                    .Add("UserOutput3", "自定义时间段输出3")
                    .Add("UserOutput4", "自定义时间段输出4")
                    .Add("UserOutput5", "自定义时间段输出5")
                    .Add("UserOutput6", "自定义时间段输出6")
                    .Add("UserOutput1_2", "自定义组合输出1-2")
                    .Add("UserOutput3_4", "自定义组合输出3-4")
                    .Add("UserOutput5_6", "自定义组合输出5-6")
                End With

                ' There are seven flexible sensor children, keyed FlexibleSensor1 to
                ' FlexibleSensor7, and TreeViewEvents maps the digit n to sensor index n-1.
                With TV.Nodes("Config").Nodes("Sensor").Nodes
                    .Add("FlexibleSensor1", "可编程传感器1")
                    .Add("FlexibleSensor2", "可编程传感器2")
                    .Add("FlexibleSensor3", "可编程传感器3")
                    .Add("FlexibleSensor4", "可编程传感器4")
                    .Add("FlexibleSensor5", "可编程传感器5")
                    .Add("FlexibleSensor6", "可编程传感器6")
                    .Add("FlexibleSensor7", "可编程传感器7")
                End With

                '模块监控
                TV.Nodes.Add("Monitor", "模块监控")
                With TV.Nodes("Monitor").Nodes
                    .Add("GenStatus", "发电机组状态")
                    .Add("Electricity Display", "电量显示")
                    .Add("EventLog", "历史记录")
                    .Add("DataAnalysis", "数据分析")
                End With

                '数据校准 
                TV.Nodes.Add("Adjust", "数据校准")
                With TV.Nodes("Adjust").Nodes
                    .Add("TimeAdjust", "日期/时间及累计数据")
                End With

            Case _Language.Trad_Chinese
                '加载繁体
                TV.Nodes.Add("Config", "模塊配置")
                With TV.Nodes("Config").Nodes
                    .Add("Module", "模塊設置")
                    If ContrConfigName = "HGM6120N" Then
                        .Add("Mains", "市電")
                    End If
                    .Add("Gens", "發電")
                    .Add("Timer", "定時器設置")
                    .Add("Engine", "發動機設置")
                    .Add("Load", "負載設置")
                    .Add("Switch", "開關設置")
                    .Add("Sensor", "模擬傳感器設置")
                    .Add("Input", "開關量輸入口設置")
                    .Add("Output", "繼電器輸出口設置")
                    .Add("Frm_4_20mA", "4-20mA輸出")
                    .Add("Frm_Valve", "閥門控制")
                    .Add("Scheduled Run", "定時開機設置")
                    .Add("Scheduled Not Run", "定時不開機設置")
                    .Add("MasterSlave", "主備循環開機設置")
                    .Add("Maintenance", "維護設置")
                End With

                With TV.Nodes("Config").Nodes("Output").Nodes
                    .Add("Output", "繼電器輸出口設置")
                    .Add("UserOutput1", "自定義時間段輸出1")
                    .Add("UserOutput2", "自定義時間段輸出2")
                    .Add("UserOutput3", "自定義時間段輸出3")
                    .Add("UserOutput4", "自定義時間段輸出4")
                    .Add("UserOutput5", "自定義時間段輸出5")
                    .Add("UserOutput6", "自定義時間段輸出6")
                    .Add("UserOutput1_2", "自定義組合輸出1-2")
                    .Add("UserOutput3_4", "自定義組合輸出3-4")
                    .Add("UserOutput5_6", "自定義組合輸出5-6")
                End With

                With TV.Nodes("Config").Nodes("Sensor").Nodes
                    .Add("FlexibleSensor1", "可編程傳感器1")
                    .Add("FlexibleSensor2", "可編程傳感器2")
                    .Add("FlexibleSensor3", "可編程傳感器3")
                    .Add("FlexibleSensor4", "可編程傳感器4")
                    .Add("FlexibleSensor5", "可編程傳感器5")
                    .Add("FlexibleSensor6", "可編程傳感器6")
                    .Add("FlexibleSensor7", "可編程傳感器7")
                End With

                '模塊監控
                TV.Nodes.Add("Monitor", "模塊監控")
                With TV.Nodes("Monitor").Nodes
                    .Add("GenStatus", "發電機組狀態")
                    .Add("Electricity Display", "電量顯示")
                    .Add("EventLog", "歷史記錄")
                    .Add("DataAnalysis", "數據分析")
                End With

                '數據校準 
                TV.Nodes.Add("Adjust", "數據校準")
                With TV.Nodes("Adjust").Nodes
                    .Add("TimeAdjust", "日期/時間及累計數據")
                End With
            ' Any language other than the two Chinese variants falls back to the English text.
            Case Else
                '加载英文
                TV.Nodes.Add("Config", "Module")
                With TV.Nodes("Config").Nodes
                    .Add("Module", "Module Settings")
                    If ContrConfigName = "HGM6120N" Then
                        .Add("Mains", "Mains")
                    End If
                    .Add("Gens", "Generator")
                    .Add("Timer", "Timers")
                    .Add("Engine", "Engine")
                    .Add("Load", "Load")
                    .Add("Switch", "Switch")
                    .Add("Sensor", "Sensor")
                    .Add("Input", "Digital Inputs")
                    .Add("Output", "Relay Outputs")
                    .Add("Frm_4_20mA", "4-20mA OutPut")
                    .Add("Frm_Valve", "Valve")
                    .Add("Scheduled Run", "Scheduled Run")
                    .Add("Scheduled Not Run", "Scheduled Not Run")
                    .Add("MasterSlave", "Master Or Slave")
                    .Add("Maintenance", "Maintenance")
                End With

                With TV.Nodes("Config").Nodes("Output").Nodes
                    .Add("Output", "Relay Outputs")
                    .Add("UserOutput1", "User Defined Period 1")
                    .Add("UserOutput2", "User Defined Period 2")
                    .Add("UserOutput3", "User Defined Period 3")
                    .Add("UserOutput4", "User Defined Period 4")
                    .Add("UserOutput5", "User Defined Period 5")
                    .Add("UserOutput6", "User Defined Period 6")
                    .Add("UserOutput1_2", "User Defined Combined 1-2")
                    .Add("UserOutput3_4", "User Defined Combined 3-4")
                    .Add("UserOutput5_6", "User Defined Combined 5-6")
                End With

                With TV.Nodes("Config").Nodes("Sensor").Nodes
                    .Add("FlexibleSensor1", "Flexible Sensor 1")
                    .Add("FlexibleSensor2", "Flexible Sensor 2")
                    .Add("FlexibleSensor3", "Flexible Sensor 3")
                    .Add("FlexibleSensor4", "Flexible Sensor 4")
                    .Add("FlexibleSensor5", "Flexible Sensor 5")
                    .Add("FlexibleSensor6", "Flexible Sensor 6")
                    .Add("FlexibleSensor7", "Flexible Sensor 7")
                End With

                '模块监控
                TV.Nodes.Add("Monitor", "Module Monitoring")
                With TV.Nodes("Monitor").Nodes
                    .Add("GenStatus", "Generator Status")
                    .Add("Electricity Display", "Electricity Display")
                    .Add("EventLog", "Event Log")
                    .Add("DataAnalysis", "Data Analysis")
                End With

                '数据校准          
                TV.Nodes.Add("Adjust", "Module Calibrate")
                With TV.Nodes("Adjust").Nodes
                    .Add("TimeAdjust", "Data/Time and Accumulation")
                End With
        End Select

        ' All levels are expanded, and then the first root, Config, becomes the selected node.
        TV.ExpandAll()
        TV.SelectedNode = TV.Nodes.Item(0)
    End Sub

    ''' <summary>
    ''' The previously open form is closed first and the heading takes the node's display text. The
    ''' new form is chosen only by the node's Name key, so the roots Config, Monitor and Adjust open
    ''' the same form as their first page.
    ''' </summary>
    Public Overrides Sub TreeViewEvents(ByVal e As System.Windows.Forms.TreeViewEventArgs)
        If fr IsNot Nothing Then fr.Close()
        TopLable.Text = e.Node.Text

        Select Case e.Node.Name
            Case "Config", "Module" '模块设置
                fr = New Frm_Module()
            Case "Mains"
                fr = New Frm_Mains()
            Case "Gens" '发电设置
                fr = New Frm_Gens()
            Case "Timer" '定时器设置
                fr = New Frm_Timer()
            Case "Engine" '发动机设置
                fr = New Frm_Engine()
            Case "Load" '负载设置
                fr = New Frm_Loads()
            Case "Switch" '开关设置
                fr = New Frm_Switch()
            Case "Switch" '开关设置
                fr = New Frm_Switch()
            ' All the sensor pages share one form class, and Sensor_Frm_Num picks the sensor: 0
            ' for the Sensor parent and FlexibleSensor1, up to 6 for FlexibleSensor7. The index is
            ' set after the constructor has run but before Show, so only code that runs at or
            ' after showing sees the new value.
            Case "FlexibleSensor1", "Sensor"
                fr = New Frm_Sensor()
                Sensor_Frm_Num = 0
            Case "FlexibleSensor2"
                fr = New Frm_Sensor()
                Sensor_Frm_Num = 1
            Case "FlexibleSensor3"
                fr = New Frm_Sensor()
                Sensor_Frm_Num = 2
            Case "FlexibleSensor4"
                fr = New Frm_Sensor()
                Sensor_Frm_Num = 3
            Case "FlexibleSensor5"
                fr = New Frm_Sensor()
                Sensor_Frm_Num = 4
            Case "FlexibleSensor6"
                fr = New Frm_Sensor()
                Sensor_Frm_Num = 5
            Case "FlexibleSensor7"
                fr = New Frm_Sensor()
                Sensor_Frm_Num = 6
            Case "Input" '输入口
                fr = New Frm_Input()
            Case "Output" '输出口
                fr = New Frm_Output()
            ' The form receives its period number through Tag, as the last character of the key.
            ' For example, "UserOutput4" gives the string "4".
            Case "UserOutput1", "UserOutput2", "UserOutput3", "UserOutput4", "UserOutput5", "UserOutput6"
                fr = New Frm_Out_Delay_User
                fr.Tag = Microsoft.VisualBasic.Right(e.Node.Name, 1)
            ' Tag holds the last three characters of the key, so "UserOutput3_4" gives "3_4".
            Case "UserOutput1_2", "UserOutput3_4", "UserOutput5_6"
                fr = New Frm_Out_Relay_Com
                fr.Tag = Microsoft.VisualBasic.Right(e.Node.Name, 3)
            Case "Scheduled Run" '定时开机设置
                fr = New Frm_Start()
            Case "Scheduled Not Run" '定时不开机设置
                fr = New Frm_Stop()
            Case "Maintenance" '维护设置
                fr = New Frm_Maintenance()
            Case "Monitor", "GenStatus" '发电机组状态
                fr = New Frm_GenStatus()
            Case "Electricity Display" '电量显示
                fr = New Frm_Electric()
            Case "EventLog" '历史记录
                fr = New Frm_Event()
            Case "DataAnalysis" '数据分析
                fr = New Frm_DataAnalysis()
            Case "TimeAdjust", "Adjust" '日期/时间及累计数据
                fr = New Frm_TimeAdjust()

            Case "DataAdjust" '数据校准
                fr = New Frm_Calibrate_VoltCurrent()
            Case "MasterSlave" '主备循环开机设置
                fr = New Frm_MasterAndSlaver
            Case "Frm_4_20mA"
                fr = New Frm_AIN16_M02_4_20mA
            Case "Frm_Valve"
                fr = New Frm_Valve
        End Select


        If fr Is Nothing Then Exit Sub

        ' The chosen form is titled with the node text and shown as a maximised MDI child of
        ' Common.Frm_MDI, without a control box, scrollable and sized by its content.
        fr.Text = e.Node.Text
        fr.AutoScroll = True
        fr.AutoSize = True
        fr.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        fr.MdiParent = Common.Frm_MDI
        fr.ControlBox = False
        fr.WindowState = FormWindowState.Maximized
        fr.Show()
    End Sub

    ''' <summary>
    ''' Returns True only after the whole document has been written and flushed. A name shorter than
    ''' five characters, or one not ending in .hgm, jumps straight to returning False without
    ''' creating a file.
    ''' </summary>
    Public Overrides Function SaveFile(ByVal FileName As String) As Boolean ' 保存配置文件

        Dim IfDo As Boolean = False

        If Len(FileName) < 5 Then GoTo Nextp1
        ' Mid from position Len-3 for four characters gives the last four characters, so "a.HGM"
        ' yields ".HGM", which LCase turns into ".hgm".
        If LCase(Mid(FileName, Len(FileName) - 3, 4)) <> ".hgm" Then GoTo Nextp1
        ' The flag is cleared before the open form is disabled and re-enabled, so anything the
        ' toggle triggers sees False; LoadFile sets it True before the same toggle. fr must refer
        ' to a form here, and SaveFile catches nothing, so exceptions from these lines or from the
        ' writer reach the caller.
        ReadValueFlag = False

        fr.Enabled = False
        fr.Enabled = True

        Dim settings As New XmlWriterSettings
        settings.Indent = True


        ' The Using block disposes the writer and closes the file even if a write throws. The
        ' layout is Controller, containing Info and then Config, and Config holds every parameter
        ' block followed by the string block.
        Using writer As XmlWriter = XmlWriter.Create(FileName, settings)

            writer.WriteStartElement("Controller")

            '保存版本号
            writer.WriteStartElement("Info")
            writer.WriteElementString("Version", Application.ProductVersion)
            writer.WriteElementString("ConName", ContrConfigName)

            ' IIf yields 1 or 0, which is written as the text "1" or "0". LoadFile treats only a
            ' numeric 1 as True.
            writer.WriteElementString("IFWriteContrPassword", IIf(IFWriteContrPassword = True, 1, 0))

            writer.WriteEndElement() '结束  
            ' BigConfig

            writer.WriteStartElement("Config")
            ' These blocks need not be in the same order as in LoadFile, because LoadBigConfig
            ' finds each block by its element name. The entries inside a block, however, are read
            ' back by position.
            SaveConfig(writer, BigConfig_1000)
            SaveConfig(writer, BigConfig_1106)
            SaveConfig(writer, BigConfig_2000)
            SaveConfig(writer, BigConfig_Display_2200)
            SaveConfig(writer, BigConfig_IP_2500)
            SaveConfig(writer, BigConfig_UserInput_2600)
            SaveConfig(writer, BigConfig_UserOutput_2650)
            SaveConfig(writer, BigConfig_SensorAlarm_2800)

            '加入自定义文字的保存
            writer.WriteStartElement(BigConfig_Strings_4000.Name)
            SaveConfigString(writer, Config_String.开关量输入口1显示字符串, "Input1")
            SaveConfigString(writer, Config_String.开关量输入口2显示字符串, "Input2")
            SaveConfigString(writer, Config_String.开关量输入口3显示字符串, "Input3")
            SaveConfigString(writer, Config_String.开关量输入口4显示字符串, "Input4")
            SaveConfigString(writer, Config_String.开关量输入口5显示字符串, "Input5")
            SaveConfigString(writer, Config_String.开关量输入口6显示字符串, "Input6")
            SaveConfigString(writer, Config_String.可编程传感器1字符串, "Sensor1")
            SaveConfigString(writer, Config_String.可编程传感器2字符串, "Sensor2")
            SaveConfigString(writer, Config_String.可编程传感器3字符串, "Sensor3")
            SaveConfigString(writer, Config_String.可编程传感器4字符串, "Sensor4")
            SaveConfigString(writer, Config_String.可编程传感器5字符串, "Sensor5")
            SaveConfigString(writer, Config_String.可编程传感器6字符串, "Sensor6")
            SaveConfigString(writer, Config_String.可编程传感器7字符串, "Sensor7")
            writer.WriteEndElement() '结束  
            ' These two ends close Config and then Controller.
            writer.WriteEndElement() '结束  
            writer.WriteEndElement() '结束  


            writer.Flush()
            IfDo = True

        End Using


Nextp1:

        SaveFile = IfDo
    End Function

    ''' <summary>
    ''' Writes one block as an element named after the block, with one child per entry named N plus
    ''' a four-digit counter starting at 1 (N0001, N0002, ...). Each child carries the raw
    ''' IndataValue, and LoadBigConfig ignores the child names and assigns by position.
    ''' </summary>
    Private Sub SaveConfig(ByRef writer As XmlWriter, ByVal _BigConfig As BigConfig)
        Dim p As Integer = 0

        '原始数据
        writer.WriteStartElement(_BigConfig.Name)
        p = 0
        For Each _config As SmartGen.Config In _BigConfig.ConfigList
            p += 1
            writer.WriteStartElement("N" & Format(p, "0000"))

            writer.WriteAttributeString("Value", _config.IndataValue) '保存为原始数据
            writer.WriteEndElement() '结束  
        Next
        writer.WriteEndElement() '结束  
    End Sub

    ''' <summary>
    ''' Writes one element named tempName, with the string stored unchanged in its Value attribute.
    ''' </summary>
    Private Sub SaveConfigString(ByRef writer As XmlWriter, ByVal tempstr As String, ByVal tempName As String)
        writer.WriteStartElement(tempName)

        writer.WriteAttributeString("Value", tempstr) '保存为原始数据
        writer.WriteEndElement() '结束  
    End Sub

    ''' <summary>
    ''' Values are assigned as they are read. If a step after the password line fails, such as a
    ''' missing string element or a number out of range in a block, LoadFile returns False with the
    ''' earlier blocks and strings already replaced.
    ''' </summary>
    Public Overrides Function LoadFile(ByVal FileName As String) As Boolean     '   配置文件  加载参数到软件STR变量

        Dim IfDo As Boolean = False
        Dim XMLfile As New Xml.XmlDocument


        Try


            XMLfile.Load(FileName)

            Dim passwordNode As Xml.XmlNode

            passwordNode = XMLfile.SelectSingleNode("//IFWriteContrPassword") '加载
            ' A missing element makes passwordNode Nothing and throws before any setting is changed, so
            ' LoadFile returns False with the current values kept. Only the value 1 gives True.
            IFWriteContrPassword = Val(passwordNode.InnerText) = 1

            LoadBigConfig(BigConfig_1000, XMLfile)
            LoadBigConfig(BigConfig_1106, XMLfile)
            LoadBigConfig(BigConfig_2000, XMLfile)
            LoadBigConfig(BigConfig_Display_2200, XMLfile)
            LoadBigConfig(BigConfig_IP_2500, XMLfile)
            LoadBigConfig(BigConfig_UserInput_2600, XMLfile)
            LoadBigConfig(BigConfig_UserOutput_2650, XMLfile)
            LoadBigConfig(BigConfig_SensorAlarm_2800, XMLfile)

            ' Each //name lookup takes the first element with that name anywhere in the file. A
            ' missing element or a missing Value attribute throws here and is caught below.
            Config_String.开关量输入口1显示字符串 = XMLfile.SelectSingleNode("//Input1").Attributes("Value").Value
            Config_String.开关量输入口2显示字符串 = XMLfile.SelectSingleNode("//Input2").Attributes("Value").Value
            Config_String.开关量输入口3显示字符串 = XMLfile.SelectSingleNode("//Input3").Attributes("Value").Value
            Config_String.开关量输入口4显示字符串 = XMLfile.SelectSingleNode("//Input4").Attributes("Value").Value
            Config_String.开关量输入口5显示字符串 = XMLfile.SelectSingleNode("//Input5").Attributes("Value").Value
            Config_String.开关量输入口6显示字符串 = XMLfile.SelectSingleNode("//Input6").Attributes("Value").Value

            Config_String.可编程传感器1字符串 = XMLfile.SelectSingleNode("//Sensor1").Attributes("Value").Value
            Config_String.可编程传感器2字符串 = XMLfile.SelectSingleNode("//Sensor2").Attributes("Value").Value
            Config_String.可编程传感器3字符串 = XMLfile.SelectSingleNode("//Sensor3").Attributes("Value").Value
            Config_String.可编程传感器4字符串 = XMLfile.SelectSingleNode("//Sensor4").Attributes("Value").Value
            Config_String.可编程传感器5字符串 = XMLfile.SelectSingleNode("//Sensor5").Attributes("Value").Value
            Config_String.可编程传感器6字符串 = XMLfile.SelectSingleNode("//Sensor6").Attributes("Value").Value
            Config_String.可编程传感器7字符串 = XMLfile.SelectSingleNode("//Sensor7").Attributes("Value").Value

            ' The flag becomes True before the open form is toggled, the reverse of SaveFile. If
            ' fr does not refer to a form, this throws and LoadFile returns False even though
            ' every value has already been loaded.
            ReadValueFlag = True
            fr.Enabled = False
            fr.Enabled = True
            IfDo = True
        Catch ex As Exception

            IfDo = False
        Finally
            XMLfile = Nothing
        End Try

        LoadFile = IfDo

    End Function

    ''' <summary>
    ''' If no element has the block's name, the block keeps its current values. Otherwise the n-th
    ''' child goes to ConfigList entry n-1 whatever its name, so a file with fewer children leaves
    ''' the remaining entries unchanged, and one with more children reaches indexes at or past
    ''' ConfigList.Count.
    ''' </summary>
    Private Sub LoadBigConfig(ByRef BigCon As BigConfig, ByVal xmlDoc As Xml.XmlDocument)

        Dim p As Integer = 0
        Dim Node As Xml.XmlNode

        Node = xmlDoc.SelectSingleNode("//" & BigCon.Name)
        If Node Is Nothing Then Exit Sub
        For Each ChildrenNode As Xml.XmlNode In Node.ChildNodes
            ' Val reads the leading number and gives 0 for text that does not start with one.
            ' CUShort then rounds half to even, so "12.5" becomes 12, and it throws for results
            ' outside 0 to 65535, which LoadFile catches.
            BigCon.ConfigList(p).IndataValue = CUShort(Val(ChildrenNode.Attributes("Value").Value))
            p += 1
        Next
    End Sub

    ''' <summary>
    ''' The base class cycle runs first, then WorkMain_6100N.Main_BigCycle.
    ''' </summary>
    Public Overrides Sub Main_Cycle()
        MyBase.Main_Cycle()

        Call WorkMain_6100N.Main_BigCycle() '进入大循环

    End Sub

    '按照参数导入转换配置文件
    Public Overrides Function ConvertConfigFile(ByVal Filename As String, ByVal tempStr As String) As Boolean
        ' Any exception, including one thrown from SaveFile, returns False, but entries already
        ' assigned stay changed in memory.
        Try
            Dim p As Integer

            '---加载整定参数---------------
            For p = 0 To BigConfig_1000.ConfigList.Count - 1
                ' Fields are five characters wide and start at character 11, counting from 1.
                ' Entry 0 reads characters 11 to 15 and entry 1 reads 16 to 20. Val ignores
                ' blanks, and a field past the end of tempStr is empty and gives 0.
                BigConfig_1000.ConfigList(p).IndataValue = Val(Mid(tempStr, 11 + p * 5, 5))
            Next

            For p = 0 To BigConfig_1106.ConfigList.Count - 1
                ' Entry p reads field p+106, so entry 0 starts at character 11 + 106 * 5 = 541.
                BigConfig_1106.ConfigList(p).IndataValue = Val(Mid(tempStr, 11 + (p + 106) * 5, 5))
            Next

            Dim tempstr_Path As String
            ' Drops the last four characters, so "unit.txt" becomes "unit". A name shorter than
            ' four characters makes Mid throw, and the function returns False.
            tempstr_Path = Mid(Filename, 1, Filename.Length - 4)
            '建立新文件

            Dim i As Integer = 1
            ' Tries unit_1.hgm, then unit_2.hgm and so on, and saves to the first name that does
            ' not exist yet, so existing files are not overwritten. The function returns whatever
            ' SaveFile returns.
            Do While i > 0
                If System.IO.File.Exists(tempstr_Path & "_" & i & ".hgm") = False Then
                    If SaveFile(tempstr_Path & "_" & i & ".hgm") = True Then
                        ConvertConfigFile = True
                    Else
                        ConvertConfigFile = False
                    End If
                    Exit Do
                End If
                i += 1
            Loop

        Catch ex As Exception
            ConvertConfigFile = False
        End Try
    End Function

End Class
