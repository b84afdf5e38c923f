' Holds the program-wide state that forms share, as public module fields: buffers for real-time
' readings, parameter buffers and configuration groups, curve and sensor definitions, passwords,
' and the layout of event and history records. Nothing here runs on its own. Other code fills and
' reads these fields, so any array declared without a size stays Nothing until some caller
' allocates it.
Imports System.Windows.Forms
Imports System.Drawing

Public Module Define_6100N 
  
 
 
    Public Tmr_Rxd_Flag As Boolean
#Region "发电机的信息"
    Public WorkNum As Byte = &H1 '机组选择 

    ''' <summary>
    ''' The upper bound is 21, so this holds 22 bytes. By the same rule the next line holds 152
    ''' words and JZSJData holds 25.
    ''' </summary>
    Public RealTimeByteData As Byte() = New Byte(21) {} '存放实时测量
    Public RealTimeData() As UInt16 = New UInt16(151) {}    '存放实时测量
    Public JZSJData() As UInt16 = New UInt16(24) {}
    Public ReadModdataCount As Integer
    Public ReadValueFlag As Boolean = False
    ''' <summary>
    ''' Declared without bounds, so this array, JZDataAddrBuf and InData are Nothing until they are
    ''' assigned, and indexing them earlier throws.
    ''' </summary>
    Public JZDataBuf() As Int64 '基本参数数据缓冲
    Public JZDataAddrBuf() As Int64 '基本参数地址缓冲
    Public Sensor_Frm_Num As Byte
    Public BigConfig_1000 As BigConfig '基本参数组
    Public BigConfig_1106 As BigConfig '基本参数组
    Public BigConfig_2000 As BigConfig '基本参数组
    Public BigConfig_Display_2200 As BigConfig
    Public BigConfig_IP_2500 As BigConfig
    Public BigConfig_UserInput_2600 As BigConfig
    Public BigConfig_UserOutput_2650 As BigConfig
    Public BigConfig_SensorAlarm_2800 As BigConfig
    Public BigConfig_Strings_4000 As BigConfig
    Public InData() As UInt16 '解析数据临时数组
    Public IFWriteContrPassword As Boolean

#End Region
#Region "曲线坐标定义"
    Structure Curve
        Public Points As Point()
    End Structure
    ''不同传感器曲线名称和标号
    Public Enum _Curve_DefineName
        自定义电阻曲线
        自定义4_20mA
        自定义0_5V
    End Enum
    ''传感器类型
    Public Enum _Sensor_Type
        温度
        油压
        燃油位
        可编程
        流量
    End Enum
    Structure _CurveDefine
        Public Sensor_Type As _Sensor_Type
        Public Sensor_Type_Specific As _Sensor_Type
        ''' <summary>
        ''' The field is Boolean despite the 1 and 0 in the note, so True means a user curve and
        ''' False a preset one.
        ''' </summary>
        Public Curve_User As Boolean '用户自定义曲线 还是系统预设曲线  '1:用户自定义曲线   '0：系统预设

        Public Curve_DefineName As _Curve_DefineName
        Public Curve_Index As Byte '曲线标号   
        Public Curve_Name As String   '曲线名称    
        Public Curve_Caption As String  '曲线标题  
    End Structure
    ''' <summary>
    ''' Both fields are structures, so assigning one to a variable copies its values rather than
    ''' sharing one instance.
    ''' </summary>
    Public DisCurve As Curve '显示曲线名称和标号
    Public CurveDefine As _CurveDefine '曲线定义
#End Region
#Region "控制密码"
    Public ContrPassword As UInt16 = &H13E      '密码充值的时候要恢复出厂设置
    Public ModPassword As UInt16 '修改密码
#End Region
#Region "事件记录"
    Public Const EventAddr As UInt32 = &H2710 ''事件记录开始地址
    Structure _EventRecord
        Public EventType As String
        Public EventItem As String
        Public EventDate As String
        Public EventTime As String
        Public MoreEvent_SmallAddr As UInteger
    End Structure
    Public Const EventCount As UInt16 = &H18E ''历史数据记录数
    ''' <summary>
    ''' Like MoreEventRecord, this has no size and is Nothing until a caller allocates it.
    ''' </summary>
    Public EventRecord() As _EventRecord 

    Structure _Config_string
        Public 开关量输入口1显示字符串, 开关量输入口2显示字符串, 开关量输入口3显示字符串, 开关量输入口4显示字符串, 开关量输入口5显示字符串, 开关量输入口6显示字符串 As String
        Public 可编程传感器1字符串 As String
        Public 可编程传感器2字符串, 可编程传感器3字符串, 可编程传感器4字符串, 可编程传感器5字符串, 可编程传感器6字符串, 可编程传感器7字符串 As String
    End Structure
    Public Config_String As _Config_string '配置窗口开关量等显示

    Public Monitor_String As _Config_string '配置窗口开关量等显示

    ''保存记录
    Public Const MoreEventAddr As UInt32 = &H4E20 ''更多事件记录开始地址

    ''' <summary>
    ''' The fields follow the order of enum_MoreEventRecord_Small below, one string per small-packet
    ''' item.
    ''' </summary>
    Structure _MoreEventRecord
        Public 发电UA As String
        Public 发电UB As String
        Public 发电UC As String
        Public 发电UAB As String
        Public 发电UBC As String
        Public 发电UCA As String
        Public 发电频率 As String
        Public A相电流 As String
        Public B相电流 As String
        Public C相电流 As String
        Public 转速 As String
        Public 电池电压 As String
        Public 有功功率 As String
        Public 传感器1, 传感器2, 传感器3, 传感器4, 传感器5, 传感器6, 传感器7 As String
    End Structure
    Public MoreEventRecord() As _MoreEventRecord
    ''大量历史记录中大包
    Public Enum enum_MoreEventRecord_Big
        历史记录数目
        最新记录标号
        事件
        年月
        日时
        分秒
        总数
    End Enum
    ''大量历史记录中小包
    Public Enum enum_MoreEventRecord_Small
        发电UA
        发电UB
        发电UC
        发电UAB
        发电UBC
        发电UCA
        发电频率
        ''' <summary>
        ''' Enum members count from zero, so A相电流 is 7. With thirteen measurement items and seven
        ''' sensors, 总数 equals 20, and in the big-packet enum 总数 equals 6.
        ''' </summary>
        A相电流
        B相电流
        C相电流
        转速
        电池电压
        有功功率
        传感器1
        传感器2
        传感器3
        传感器4
        传感器5
        传感器6
        传感器7
        总数
    End Enum
    ''' <summary>
    ''' Unlike the constant base addresses above, this address is writable shared state.
    ''' </summary>
    Public MoreEventRecord_SmallAddr As UInt32 '小包内地址
#End Region
#Region "单个历史记录存储"
    Public selectID As Integer
#End Region
End Module
