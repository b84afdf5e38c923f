' Declares register layout values as module-wide numbers: each Addr_* field holds a base, and each
' enum lists a block's entries in order. The enums give no explicit values, so members count up
' from 0 and the closing 总数 equals the number of entries before it. The sizes line up so that base
' plus 总数 lands on the next base (1000 + 81 = 1081, 1081 + 25 = 1106), which fits a member value
' being an offset from its block's base. The JianKong1 through JianKong22 enums hold eight entries
' each, and the JianKong enum numbers those groups 0 to 21. Nothing here executes, so inserting,
' deleting or reordering a member silently shifts every later value and every sum built from it.
' Option Strict Off lets an Integer sum of a UInt16 base and an enum member be stored back into
' UInt16 without an explicit conversion.
Option Strict Off
Option Explicit On

''' <summary>
''' Because this is a Module, its fields and nested enums are shared and can be named elsewhere in
''' the project without the module prefix.
''' </summary>
Public Module Mod_Enum_6100N

#Region "控制器最大支持分页"

#Region "事件记录和版本信息最大支持8页"
    ''' <summary>
    ''' Base for the status groups numbered by the JianKong enum. It is a writable Public field
    ''' rather than a Const, so any code in the project can reassign it, and its value at the moment
    ''' of use is what counts.
    ''' </summary>
    Public Addr_JianKong As UInt16 = 0
    ''控制器实时显示信息
    Public Addr_Monitor As UInt16 = 0

#End Region

#Region "支持20页配置"

#Region "上限地址"
    ''' <summary>
    ''' This is the only Const base, and it is typed UInteger while the others are UInt16.
    ''' Config_IP_2500 has 24 entries, so base plus value covers 2500 to 2523.
    ''' </summary>
    Public Const Addr_Config_IP_2500 As UInteger = 2500
    ''' <summary>
    ''' Config_1000 has 81 entries, so base plus value spans 1000 to 1080 and stops exactly where
    ''' Addr_Adjust_1081 starts. Adding a member to that enum would make the two ranges overlap.
    ''' </summary>
    Public Addr_Config_1000 As UInt16 = 1000
    ''' <summary>
    ''' Adjust has 25 entries, spanning 1081 to 1105 as its own note states. That range ends just
    ''' before Addr_Config_1106.
    ''' </summary>
    Public Addr_Adjust_1081 As UInt16 = 1081
    ''' <summary>
    ''' Config_1106 has 112 entries, spanning 1106 to 1217.
    ''' </summary>
    Public Addr_Config_1106 As UInt16 = 1106
    ''' <summary>
    ''' Config_2000 has 77 entries, spanning 2000 to 2076. This leaves room below the 2200 base.
    ''' </summary>
    Public Addr_Config_2000 As UInt16 = 2000
    ''' <summary>
    ''' Config_Display_2200 has only 3 entries, spanning 2200 to 2202.
    ''' </summary>
    Public Addr_Config_Display_2200 As UInt16 = 2200
    ''' <summary>
    ''' Config_UserInput_2600 has 18 entries, spanning 2600 to 2617. That stays below the 2650 base
    ''' that follows.
    ''' </summary>
    Public Addr_Config_UserInput_2600 As UInt16 = 2600
    ''' <summary>
    ''' Config_UserOutput_2650 has 102 entries, spanning 2650 to 2751. That stays below 2800.
    ''' </summary>
    Public Addr_Config_UserOutput_2650 As UInt16 = 2650
    ''' <summary>
    ''' Config_SensorAlarm_2800 has 137 entries: seven sensors of 19 each plus four cooling entries.
    ''' They span 2800 to 2936.
    ''' </summary>
    Public Addr_Config_SensorAlarm_2800 As UInt16 = 2800
    ''' <summary>
    ''' Config_3000 has 121 entries, spanning 3000 to 3120.
    ''' </summary>
    Public Addr_Config_3000 As UInt16 = 3000
    ''' <summary>
    ''' Config_Strings_4000 has 130 entries, spanning 4000 to 4129. The field name is spelled
    ''' Addr_Cofig_Strings_4000 and has to be written exactly that way.
    ''' </summary>
    Public Addr_Cofig_Strings_4000 As UInt16 = 4000

    ''' <summary>
    ''' Holds only 总数, so BigConfig.总数 is 0.
    ''' </summary>
    Public Enum BigConfig
        总数
    End Enum

    ''' <summary>
    ''' Members run from 0 to 80, and the 'Count line is a comment, not a member. As an example, 口令
    ''' is the 74th entry, so its value is 73 and base plus value gives 1073. The reserved entry 保留5
    ''' really does sit at value 5.
    ''' </summary>
    Public Enum Config_1000 ''参数设置
        逆功率使能
        逆功率动作
        逆功率阈值
        逆功率返回值
        逆功率延时值
        保留5
        开机延时
        停机延时
        起动次数
        预热时间
        起动时间
        起动间隔时间
        安全运行时间
        开机怠速时间
        高速暖机时间
        高速散热时间
        停机怠速时间
        得电停机时间
        等待停稳时间
        合闸时间
        发动机齿数
        发电机极数
        发电异常延时
        发电过压停机阈值
        发电欠压停机阈值
        欠速停机阈值
        超速停机阈值
        欠频停机阈值
        过频停机阈值
        水温过高停机值
        油压过低停机值
        燃油位过低警告值
        速度信号丢失延时
        燃油泵关阈值
        输入口1有效类型
        输入口2有效类型
        输入口3有效类型
        输入口4有效类型
        输入口5有效类型
        充电失败电压
        电池电压过高阈值
        电池电压过低阈值
        燃油泵开阈值
        温度传感器开路动作
        油压传感器开路动作
        面板按键禁止
        电流互感器变比
        满载电流
        过流百分比
        过流延时
        维护时间设置
        维护时间到动作
        开关量输出口1设置
        开关量输出口2设置
        开关量输出口3设置
        开关量输出口4设置
        过流类型
        延时倍率
        输入口1设置
        输入口1输入延时
        输入口2设置
        输入口2输入延时
        输入口3设置
        输入口3输入延时
        输入口4设置
        输入口4输入延时
        输入口5设置
        输入口5输入延时
        温度高禁止停机使能
        油压低禁止停机使能
        上电模式选择
        模块地址
        语言选择
        口令
        起动成功条件
        起动成功时发动机转速
        起动成功时发电频率
        起动成功时油压
        起动成功时油压延时
        过流动作
        交流制式
        总数
        'Count
    End Enum

#End Region

#Region "支持20页调试"

    ''' <summary>
    ''' The reserved names match base plus value: 保留94 is value 13, and 1081 + 13 = 1094. Likewise
    ''' 保留98 is 17 and 保留102 is 21. Removing one would break that match for everything after it.
    ''' </summary>
    Public Enum Adjust ''校准参数 【1081 - 1105】
        传感器1电阻型系数 ''(1081控制器地址[0x00f5]1257)
        传感器2电阻型系数 ''(1082控制器地址[0x00f6]1258)
        传感器3电阻型系数
        传感器4电阻型系数
        传感器5电阻型系数
        传感器6电阻型系数
        ''' <summary>
        ''' The three voltage entries are values 6 to 8 and the three current entries are 9 to 11.
        ''' Phase B and C therefore sit at UA2系数 + 1 and + 2, and the same pattern holds from IA系数.
        ''' </summary>
        UA2系数
        UB2系数
        UC2系数
        IA系数
        IB系数
        IC系数
        传感器7电阻型系数
        保留94
        保留95
        电池电压系数
        ''' <summary>
        ''' Value 16. It lies between 电池电压系数 (15) and 保留98 (17).
        ''' </summary>
        D正电压系数
        保留98
        控制器型号
        传感器公共端
        电池组系数
        保留102
        发电LN1功率因数系数
        发电LN2功率因数系数
        发电LN3功率因数系数
        总数
        'Count
    End Enum

    ''' <summary>
    ''' Each of the seven sensors has 16 consecutive entries: eight X values, then eight Y values.
    ''' Sensor n point k X is (n−1)×16 + (k−1), and the Y value is 8 higher. For example, 传感器3第2个点Y
    ''' = 32 + 8 + 1 = 41, and 总数 = 7 × 16 = 112.
    ''' </summary>
    Public Enum Config_1106
        传感器1第1个点X
        传感器1第2个点X
        传感器1第3个点X
        传感器1第4个点X
        传感器1第5个点X
        传感器1第6个点X
        传感器1第7个点X
        传感器1第8个点X
        传感器1第1个点Y
        传感器1第2个点Y
        传感器1第3个点Y
        传感器1第4个点Y
        传感器1第5个点Y
        传感器1第6个点Y
        传感器1第7个点Y
        传感器1第8个点Y
        传感器2第1个点X
        传感器2第2个点X
        传感器2第3个点X
        传感器2第4个点X
        传感器2第5个点X
        传感器2第6个点X
        传感器2第7个点X
        传感器2第8个点X
        传感器2第1个点Y
        传感器2第2个点Y
        传感器2第3个点Y
        传感器2第4个点Y
        传感器2第5个点Y
        传感器2第6个点Y
        传感器2第7个点Y
        传感器2第8个点Y
        传感器3第1个点X
        传感器3第2个点X
        传感器3第3个点X
        传感器3第4个点X
        传感器3第5个点X
        传感器3第6个点X
        传感器3第7个点X
        传感器3第8个点X
        传感器3第1个点Y
        传感器3第2个点Y
        传感器3第3个点Y
        传感器3第4个点Y
        传感器3第5个点Y
        传感器3第6个点Y
        传感器3第7个点Y
        传感器3第8个点Y
        传感器4第1个点X
        传感器4第2个点X
        传感器4第3个点X
        传感器4第4个点X
        传感器4第5个点X
        传感器4第6个点X
        传感器4第7个点X
        传感器4第8个点X
        传感器4第1个点Y
        传感器4第2个点Y
        传感器4第3个点Y
        传感器4第4个点Y
        传感器4第5个点Y
        传感器4第6个点Y
        传感器4第7个点Y
        传感器4第8个点Y
        传感器5第1个点X
        传感器5第2个点X
        传感器5第3个点X
        传感器5第4个点X
        传感器5第5个点X
        传感器5第6个点X
        传感器5第7个点X
        传感器5第8个点X
        传感器5第1个点Y
        传感器5第2个点Y
        传感器5第3个点Y
        传感器5第4个点Y
        传感器5第5个点Y
        传感器5第6个点Y
        传感器5第7个点Y
        传感器5第8个点Y
        传感器6第1个点X
        传感器6第2个点X
        传感器6第3个点X
        传感器6第4个点X
        传感器6第5个点X
        传感器6第6个点X
        传感器6第7个点X
        传感器6第8个点X
        传感器6第1个点Y
        传感器6第2个点Y
        传感器6第3个点Y
        传感器6第4个点Y
        传感器6第5个点Y
        传感器6第6个点Y
        传感器6第7个点Y
        传感器6第8个点Y
        传感器7第1个点X
        传感器7第2个点X
        传感器7第3个点X
        传感器7第4个点X
        传感器7第5个点X
        传感器7第6个点X
        传感器7第7个点X
        传感器7第8个点X
        传感器7第1个点Y
        传感器7第2个点Y
        传感器7第3个点Y
        传感器7第4个点Y
        传感器7第5个点Y
        传感器7第6个点Y
        传感器7第7个点Y
        传感器7第8个点Y
        总数
    End Enum

#End Region

#Region "调表时间调整"

    ''时间
    Public AddrAdjustDateTime As Integer = &H48

    ''' <summary>
    ''' The members run 0 to 6. AddrAdjustDateTime is &amp;H48, which is 72, so base plus value runs
    ''' 72 to 78. Those are the same values Monitor gives 控制器时间年 through 控制器时间秒, so both lists must
    ''' keep the same order to stay aligned.
    ''' </summary>
    Public Enum AdjustDateTime
        控制器时间年 '0
        控制器时间月 '1
        控制器时间日 '2
        控制器时间星期 '3
        控制器时间时 '4
        控制器时间分 '5
        控制器时间秒 '6
        总数
        'Count
    End Enum

    ''' <summary>
    ''' This has the same shape as every JianKongN group below: eight members valued 0 to 7, with 总数
    ''' = 8. Which group an entry belongs to comes from the JianKong enum (JianKong.JianKong1 = 0),
    ''' not from the member value. The trailing hex notes repeat 0x0100 to 0x0107 in every group.
    ''' </summary>
    Public Enum JianKong1
        公共报警 '0    0x0100    
        公共警告报警 '1    0x0101    
        公共停机报警 '2    0x0102    
        远程模式 '3    0x0103    
        公共跳闸停机 '4    0x0104    
        公共跳闸不停机 '5    0x0105    
        保留2 '6    0x0106    
        发电带负载 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' The eight shutdown causes take the values 0 to 7. For example, 过压报警停机 is 6.
    ''' </summary>
    Public Enum JianKong2
        紧急停机 '0    0x0100    
        超速报警停机 '1    0x0101    
        欠速报警停机 '2    0x0102    
        速度信号丢失停机 '3    0x0103    
        过频报警停机 '4    0x0104    
        欠频报警停机 '5    0x0105    
        过压报警停机 '6    0x0106    
        欠压报警停机 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong3
        发电过流停机 '0    0x0100    
        起动失败 '1    0x0101    
        保留2 '2    0x0102    
        保留3 '3    0x0103    
        无发电报警停机 '4    0x0104    
        输入口停机报警 '5    0x0105    
        燃油位低停机报警 '6    0x0106    
        冷却液低停机报警 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' Two reserved entries come first, so 发电过流警告报警 is 2. Positional code must step past 保留0 and
    ''' 保留1.
    ''' </summary>
    Public Enum JianKong4
        保留0 '0    0x0100    
        保留1 '1    0x0101    
        发电过流警告报警 '2    0x0102    
        停机失败警告报警 '3    0x0103    
        保留4 '4    0x0104    
        充电失败警告 '5    0x0105    
        电池电压过低警告报警 '6    0x0106    
        电池电压过高警告报警 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong5
        输入口警告报警 '0    0x0100    
        速度信号丢失警告 '1    0x0101    
        冷却液低警告 '2    0x0102    
        保留3 '3    0x0103    
        保留4 '4    0x0104    
        维护时间到警告 '5    0x0105    
        充电器充电失败警告 '6    0x0106    
        过功率警告 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong6
        战争模式 '0    0x0100    
        系统在自动模式 '1    0x0101    
        系统在手动模式 '2    0x0102    
        系统在停机模式 '3    0x0103    
        保留4 '4    0x0104    
        保留5 '5    0x0105    
        维护时间到停机报警 '6    0x0106    
        过功率停机报警 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong7
        紧急停机输入 '0    0x0100    
        可编程输入口1 '1    0x0101    
        可编程输入口2 '2    0x0102    
        可编程输入口3 '3    0x0103    
        可编程输入口4 '4    0x0104    
        可编程输入口5 '5    0x0105    
        可编程输入口6 '6    0x0106    
        保留7 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong8
        起动继电器输出 '0    0x0100    
        燃油继电器输出 '1    0x0101    
        可编程输出口1 '2    0x0102    
        可编程输出口2 '3    0x0103    
        可编程输出口3 '4    0x0104    
        可编程输出口4 '5    0x0105    
        可编程输出口5 '6    0x0106    
        仪表模式 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' Only the first two entries are named. 保留2 through 保留7 pad the group to eight, which keeps 总数
    ''' at 8 like the others.
    ''' </summary>
    Public Enum JianKong9
        可编程输出口6 '0    0x0100    
        可编程输出口7 '1    0x0101    
        保留2 '2    0x0102    
        保留3 '3    0x0103    
        保留4 '4    0x0104    
        保留5 '5    0x0105    
        保留6 '6    0x0106    
        保留7 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong10
        发电正常 '0    0x0100    
        发电过压 '1    0x0101    
        发电欠压 '2    0x0102    
        发电过频 '3    0x0103    
        发电欠频 '4    0x0104    
        发电过流警告 '5    0x0105    
        定时不开机时间内 '6    0x0106    
        ''' <summary>
        ''' Value 7, the last slot of JianKong10. The ECU entries continue at values 0 and 1 of
        ''' JianKong11, so related items span two groups.
        ''' </summary>
        ECU警告 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong11
        ''' <summary>
        ''' Value 0 of JianKong11. It follows on from 406's ECU警告, which is in the previous group.
        ''' </summary>
        ECU停机报警 '0    0x0100    
        ECU通信失败报警 '1    0x0101    
        逆功率停机报警 '2    0x0102    
        传感器1开路停机 '3    0x0103    
        传感器1高停机 '4    0x0104    
        传感器1低停机 '5    0x0105    
        传感器2开路停机 '6    0x0106    
        传感器2高停机 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' 传感器3低停机 is value 5, after the two reserved slots. It is not at 3 beside the other sensor-3
    ''' entries.
    ''' </summary>
    Public Enum JianKong12
        传感器2低停机 '0    0x0100    
        传感器3开路停机 '1    0x0101    
        传感器3高停机 '2    0x0102    
        保留3 '3    0x0103    
        保留4 '4    0x0104    
        传感器3低停机 '5    0x0105    
        传感器4开路报警 '6    0x0106    
        传感器4高报警 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong13
        输入口1停机报警 '0    0x0100    
        输入口2停机报警 '1    0x0101    
        输入口3停机报警 '2    0x0102    
        输入口4停机报警 '3    0x0103    
        输入口5停机报警 '4    0x0104    
        输入口6停机报警 '5    0x0105    
        传感器4低停机 '6    0x0106    
        传感器5开路停机 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong14
        ''' <summary>
        ''' Value 0 of JianKong14. The three reserved slots after it push the generator warnings to
        ''' 4 through 7.
        ''' </summary>
        RS232接口显示通信失败警告 '0    0x0100    
        保留1 '1    0x0101    
        保留2 '2    0x0102    
        保留3 '3    0x0103    
        发电过压警告 '4    0x0104    
        发电欠压警告 '5    0x0105    
        发电过频警告 '6    0x0106    
        发电欠频警告 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong15
        传感器5高停机 '0    0x0100    
        传感器5低停机 '1    0x0101    
        传感器6开路停机 '2    0x0102    
        逆功率警告报警 '3    0x0103    
        温度高报警输入 '4    0x0104    
        油压低报警输入 '5    0x0105    
        传感器6高停机 '6    0x0106    
        传感器6低停机 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong16
        输入口1警告报警 '0    0x0100    
        输入口2警告报警 '1    0x0101    
        输入口3警告报警 '2    0x0102    
        输入口4警告报警 '3    0x0103    
        输入口5警告报警 '4    0x0104    
        输入口6警告报警 '5    0x0105    
        传感器7开路停机 '6    0x0106    
        传感器7高停机 '7    0x0107    
        总数
        'Count
    End Enum
    Public Enum JianKong17
        循环开机通信失败警告 '0    0x0100    
        传感器7低停机 '1    0x0101    
        传感器1开路警告 '2    0x0102    
        传感器1高警告 '3    0x0103    
        传感器1低警告 '4    0x0104    
        传感器2开路警告 '5    0x0105    
        传感器2高警告 '6    0x0106    
        传感器2低警告 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' The first four slots are reserved, so 传感器3开路警告 is 4.
    ''' </summary>
    Public Enum JianKong18
        保留0 '0    0x0100    
        保留1 '1    0x0101    
        保留2 '2    0x0102    
        保留3 '3    0x0103    
        传感器3开路警告 '4    0x0104    
        传感器3高警告 '5    0x0105    
        传感器3低警告 '6    0x0106    
        传感器4开路警告 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' JianKong21 lists the same eight causes in the same order, differing only in 跳闸停机 versus
    ''' 跳闸不停机. A cause therefore has the same value in both groups, for example 逆功率 = 2.
    ''' </summary>
    Public Enum JianKong19
        过流跳闸停机 '0    0x0100    
        维护时间到跳闸停机 '1    0x0101    
        逆功率跳闸停机 '2    0x0102    
        过功率跳闸停机 '3    0x0103    
        输入口1跳闸停机 '4    0x0104    
        输入口2跳闸停机 '5    0x0105    
        输入口3跳闸停机 '6    0x0106    
        输入口4跳闸停机 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' This mirrors JianKong22: both groups open with 输入口5 at 0 and 输入口6 at 1.
    ''' </summary>
    Public Enum JianKong20
        输入口5跳闸停机 '0    0x0100    
        输入口6跳闸停机 '1    0x0101    
        传感器4高警告 '2    0x0102    
        传感器4低警告 '3    0x0103    
        传感器5开路警告 '4    0x0104    
        传感器5高警告 '5    0x0105    
        传感器5低警告 '6    0x0106    
        传感器6开路警告 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' Its order matches JianKong19 member for member. Editing one group without the other breaks
    ''' that pairing.
    ''' </summary>
    Public Enum JianKong21
        过流跳闸不停机 '0    0x0100    
        维护时间到跳闸不停机 '1    0x0101    
        逆功率跳闸不停机 '2    0x0102    
        过功率跳闸不停机 '3    0x0103    
        输入口1跳闸不停机 '4    0x0104    
        输入口2跳闸不停机 '5    0x0105    
        输入口3跳闸不停机 '6    0x0106    
        输入口4跳闸不停机 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' Value 7 holds 保留6, so in this group the reserved name does not equal its value.
    ''' </summary>
    Public Enum JianKong22
        输入口5跳闸不停机 '0    0x0100    
        输入口6跳闸不停机 '1    0x0101    
        传感器6高警告 '2    0x0102    
        传感器6低警告 '3    0x0103    
        传感器7开路警告 '4    0x0104    
        传感器7高警告 '5    0x0105    
        传感器7低警告 '6    0x0106    
        保留6 '7    0x0107    
        总数
        'Count
    End Enum
    ''' <summary>
    ''' There are 77 entries. The reserved names carry their own value (保留1 = 1, 保留53 through 保留59 =
    ''' 53 to 59). The timed-start settings occupy 6 to 13 and the no-start settings 14 to 20. As an
    ''' example, 维护密码 is 25, so base plus value gives 2025.
    ''' </summary>
    Public Enum Config_2000
        发动机类型 ''2000 参数设置
        保留1
        发电不检测选项
        加热器打开阈值
        加热器关闭阈值
        最长加热时间
        定时开机使能设置
        定时开机帯载设置
        定时开机循环选择
        定时开机日
        定时开机周
        定时开机时
        定时开机分
        定时开机运行时间
        不开机使能设置
        不开机循环选择
        不开机日
        不开机周
        不开机时
        不开机分
        不开机持续时间
        维护类型
        维护到期年
        维护到期月
        维护到期日
        维护密码
        开机界面使能
        开机界面延时
        过功率动作
        过功率阈值
        过功率返回值
        过功率延时值
        油箱容积使能
        油箱容积
        温度高停机动作
        ''' <summary>
        ''' Value 35. It lies between 温度高停机动作 (34) and 温度单位 (36).
        ''' </summary>
        SPN报警版本
        温度单位
        压力单位
        欠频警告阈值
        欠频警告返回值
        输入口6设置
        输入口6输入延时
        输入口6有效类型
        开关量输出口5设置
        电池组电压起动使能
        电池组开机电压
        开机延时值
        电池组停机电压
        停机延时值
        燃气发动机定时器使能
        燃气加浓时间
        燃气打开延时
        点火关闭延时
        保留53
        保留54
        保留55
        保留56
        保留57
        保留58
        保留59
        开关量输出口6设置
        开关量输出口7设置
        输出口6输出类型
        输出口7输出类型
        过压警告阈值
        过压警告返回值
        欠压警告阈值
        欠压警告返回值
        过频警告阈值
        过频警告返回值
        循环开机使能
        主备循环开机选择
        循环时间使能
        主机运行时间
        备机运行时间
        燃油泵最长输出时间
        循环端口选择
        总数
    End Enum

    ''' <summary>
    ''' Nine members valued 0 to 8. There is no 总数 member, so the count of 9 is not available from
    ''' the enum itself.
    ''' </summary>
    Public Enum Fun_05 '' 268:05
        开机
        停机
        试机
        自动
        手动
        发电
        市电
        远程模式
        禁止远程模式
    End Enum

    ''' <summary>
    ''' Sixteen members valued 0 to 15, running from 待机 to 停稳后. There is no closing 总数 member.
    ''' </summary>
    Public Enum AvTime
        待机
        预热
        燃油输出
        起动
        起动间隔
        安全延时
        开机怠速
        高速暖机
        等待带载
        正常运行
        高速散热
        停机怠速
        得电停机
        等待停稳
        停机失败
        停稳后
    End Enum

    ''' <summary>
    ''' Each byte of an address is its own entry. The IP address is 2 to 5, the MAC 6 to 11, the
    ''' subnet mask 12 to 15, the gateway 16 to 19 and DNS 20 to 23. For example, 子网掩码3 is 14, so
    ''' base plus value gives 2514.
    ''' </summary>
    Public Enum Config_IP_2500
        ''以太网
        网络使能
        ''' <summary>
        ''' Value 1. The member is spelled DHPC使能 and must be referenced that way.
        ''' </summary>
        DHPC使能
        模块ip地址1
        模块ip地址2
        模块ip地址3
        模块ip地址4
        模块MAC地址1
        模块MAC地址2
        模块MAC地址3
        模块MAC地址4
        模块MAC地址5
        模块MAC地址6
        子网掩码1
        子网掩码2
        子网掩码3
        子网掩码4
        网关地址1
        网关地址2
        网关地址3
        网关地址4
        ''' <summary>
        ''' The four DNS bytes, 20 to 23, are the last data entries, which puts 总数 at 24.
        ''' </summary>
        DNS地址1
        DNS地址2
        DNS地址3
        DNS地址4
        总数
        'Count
    End Enum

    ''' <summary>
    ''' Three members, so 总数 = 3.
    ''' </summary>
    Public Enum Config_Display_2200
        ''' <summary>
        ''' Value 0, the first display setting.
        ''' </summary>
        RS232显示使能
        通信失败警告使能
        控制使能
        总数
        'Count
    End Enum


    ''传感器 用户自定义输入输出口
    Public Enum Config_UserInput_2600
        ''用户自定义输入 开关量输入功能设置
        输入口1有效范围
        输入口1有效动作
        输入口2有效范围
        输入口2有效动作
        输入口3有效范围
        输入口3有效动作
        输入口4有效范围
        输入口4有效动作
        输入口5有效范围
        输入口5有效动作
        输入口6有效范围
        输入口6有效动作
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        总数
        'Count
    End Enum


    ''' <summary>
    ''' Output groups 1 to 6 take five entries each (values 0 to 29), so group g field f is (g−1)×5
    ''' + f. For example, 与输出内容3 = 10 + 4 = 14. The six combined outputs follow with six entries
    ''' each (30 to 65), then the per-output types (66 to 70). The reserved names equal their own
    ''' value (保留71, 保留88, 保留98), and 总数 is 102.
    ''' </summary>
    Public Enum Config_UserOutput_2650
        ''用户自定义输出 输出配置
        有效时间段1 ''输出1配置
        延时输出时间1
        输出时间1
        与输出有效类型1
        与输出内容1
        有效时间段2 ''0x1007
        延时输出时间2 ''0x1008
        输出时间2 ''0x1009
        与输出有效类型2 ''0x100a
        与输出内容2 ''0x100b
        有效时间段3 ''0x100c
        延时输出时间3 ''0x100d
        输出时间3 ''0x100e
        与输出有效类型3 ''0x100f
        与输出内容3 ''0x1010
        有效时间段4 ''0x1011
        延时输出时间4 ''0x1012
        输出时间4 ''0x1013
        与输出有效类型4 ''0x1014
        与输出内容4 ''0x1015
        有效时间段5 ''0x1016
        延时输出时间5 ''0x1017
        输出时间5 ''0x1018
        与输出有效类型5 ''0x1019
        与输出内容5 ''0x101a
        有效时间段6 ''0x101b
        延时输出时间6 ''0x101c
        输出时间6 ''0x101d
        与输出有效类型6 ''0x101e
        与输出内容6 ''0x101f
        自定义组合输出1或输出1有效类型 ''0x1020
        自定义组合输出1或输出1内容 ''0x1021
        自定义组合输出1或输出2有效类型 ''0x1022
        自定义组合输出1或输出2内容 ''0x1023
        自定义组合输出1与输出有效类型 ''0x1024
        自定义组合输出1与输出内容 ''0x1025
        自定义组合输出2或输出1有效类型 ''0x1026
        自定义组合输出2或输出1内容 ''0x1027
        自定义组合输出2或输出2有效类型 ''0x1028
        自定义组合输出2或输出2内容 ''0x1029
        自定义组合输出2与输出有效类型 ''0x102a
        自定义组合输出2与输出内容 ''0x102b
        自定义组合输出3或输出1有效类型 ''0x102c
        自定义组合输出3或输出1内容 ''0x102d
        自定义组合输出3或输出2有效类型 ''0x102e
        自定义组合输出3或输出2内容 ''0x102f
        自定义组合输出3与输出有效类型 ''0x1030
        自定义组合输出3与输出内容 ''0x1031
        自定义组合输出4或输出1有效类型 ''0x1032
        自定义组合输出4或输出1内容 ''0x1033
        自定义组合输出4或输出2有效类型 ''0x1034
        自定义组合输出4或输出2内容 ''0x1035
        自定义组合输出4与输出有效类型 ''0x1036
        自定义组合输出4与输出内容 ''0x1037
        自定义组合输出5或输出1有效类型 ''0x1038
        自定义组合输出5或输出1内容 ''0x1039
        自定义组合输出5或输出2有效类型 ''0x103a
        自定义组合输出5或输出2内容 ''0x103b
        自定义组合输出5与输出有效类型 ''0x103c
        自定义组合输出5与输出内容 ''0x103d
        自定义组合输出6或输出1有效类型 ''0x103e
        自定义组合输出6或输出1内容 ''0x103f
        自定义组合输出6或输出2有效类型 ''0x1040
        自定义组合输出6或输出2内容 ''0x1041
        自定义组合输出6与输出有效类型 ''0x1042
        自定义组合输出6与输出内容 ''0x1043
        输出口1输出类型 ''0x1044
        输出口2输出类型 ''0x1045
        输出口3输出类型 ''0x1046
        输出口4输出类型 ''0x1047
        输出口5输出类型 ''0x1048
        保留71
        保留72
        反向输出使能 ''0x104a
        手动测试使能 ''0x104b
        反馈参数 ''0x104c
        设定目标值 ''0x104d
        范围4mA下限 ''0x104e
        范围20mA上限 ''0x104f
        ''' <summary>
        ''' Value 79, so base plus value gives 2729. This entry follows 范围20mA上限 (78), and the gain
        ''' and stability entries come after it.
        ''' </summary>
        SW1设置 ''0x1050  298
        增益P ''0x1051
        稳定度I ''0x1052
        进水阀反馈参数 ''0x1053 
        进水阀目标值 ''0x1054
        进水阀响应 ''0x1055
        进水阀稳定度 ''0x1056
        进水阀增益 ''0x1057
        进水阀不工作区 ''0x1058
        保留88
        保留89
        保留90
        保留91
        供水阀反馈参数 ''0x105c
        供水阀目标值 ''0x105d
        供水阀响应 ''0x105e
        供水阀稳定度 ''0x105f
        供水阀增益 ''0x1060
        供水阀不工作区 ''0x1061
        保留98
        保留99
        保留100
        保留101
        总数
        'Count
    End Enum

    '' 故障
    Public Enum Config_SensorAlarm_2800
        传感器1类型 ''2800
        传感器1曲线类型
        传感器1开路动作
        传感器1过高动作
        传感器1过低动作
        传感器1上限停机值使能
        传感器1上限停机值阈值或百分比
        传感器1上限停机值延时值
        传感器1下限停机值使能
        传感器1下限停机值阈值或百分比
        传感器1下限停机值延时值
        传感器1上限警告值使能
        传感器1上限警告值阈值或百分比
        传感器1上限警告值返回值或百分比
        传感器1上限警告值延时值
        传感器1下限警告值使能
        传感器1下限警告值阈值或百分比
        传感器1下限警告值返回值或百分比
        传感器1下限警告值延时值
        传感器2类型
        传感器2曲线类型
        传感器2开路动作
        传感器2过高动作
        传感器2过低动作
        传感器2上限停机值使能
        传感器2上限停机值阈值或百分比
        传感器2上限停机值延时值
        传感器2下限停机值使能
        传感器2下限停机值阈值或百分比
        传感器2下限停机值延时值
        传感器2上限警告值使能
        传感器2上限警告值阈值或百分比
        传感器2上限警告值返回值或百分比
        传感器2上限警告值延时值
        传感器2下限警告值使能
        传感器2下限警告值阈值或百分比
        传感器2下限警告值返回值或百分比
        传感器2下限警告值延时值
        传感器3类型
        传感器3曲线类型
        传感器3开路动作
        传感器3过高动作
        传感器3过低动作
        传感器3上限停机值使能
        传感器3上限停机值阈值或百分比
        传感器3上限停机值延时值
        传感器3下限停机值使能
        传感器3下限停机值阈值或百分比
        传感器3下限停机值延时值
        传感器3上限警告值使能
        传感器3上限警告值阈值或百分比
        传感器3上限警告值返回值或百分比
        传感器3上限警告值延时值
        传感器3下限警告值使能
        传感器3下限警告值阈值或百分比
        传感器3下限警告值返回值或百分比
        传感器3下限警告值延时值
        传感器4类型
        传感器4曲线类型
        传感器4开路动作
        传感器4过高动作
        传感器4过低动作
        传感器4上限停机值使能
        传感器4上限停机值阈值或百分比
        传感器4上限停机值延时值
        传感器4下限停机值使能
        传感器4下限停机值阈值或百分比
        传感器4下限停机值延时值
        传感器4上限警告值使能
        传感器4上限警告值阈值或百分比
        传感器4上限警告值返回值或百分比
        传感器4上限警告值延时值
        传感器4下限警告值使能
        传感器4下限警告值阈值或百分比
        传感器4下限警告值返回值或百分比
        传感器4下限警告值延时值
        传感器5类型
        传感器5曲线类型
        传感器5开路动作
        传感器5过高动作
        传感器5过低动作
        传感器5上限停机值使能
        传感器5上限停机值阈值或百分比
        传感器5上限停机值延时值
        传感器5下限停机值使能
        传感器5下限停机值阈值或百分比
        传感器5下限停机值延时值
        传感器5上限警告值使能
        传感器5上限警告值阈值或百分比
        传感器5上限警告值返回值或百分比
        传感器5上限警告值延时值
        传感器5下限警告值使能
        传感器5下限警告值阈值或百分比
        传感器5下限警告值返回值或百分比
        传感器5下限警告值延时值
        传感器6类型
        传感器6曲线类型
        传感器6开路动作
        传感器6过高动作
        传感器6过低动作
        传感器6上限停机值使能
        传感器6上限停机值阈值或百分比
        传感器6上限停机值延时值
        传感器6下限停机值使能
        传感器6下限停机值阈值或百分比
        传感器6下限停机值延时值
        传感器6上限警告值使能
        传感器6上限警告值阈值或百分比
        传感器6上限警告值返回值或百分比
        传感器6上限警告值延时值
        传感器6下限警告值使能
        传感器6下限警告值阈值或百分比
        传感器6下限警告值返回值或百分比
        传感器6下限警告值延时值
        传感器7类型
        传感器7曲线类型
        传感器7开路动作
        传感器7过高动作
        传感器7过低动作
        传感器7上限停机值使能
        传感器7上限停机值阈值或百分比
        传感器7上限停机值延时值
        传感器7下限停机值使能
        传感器7下限停机值阈值或百分比
        传感器7下限停机值延时值
        传感器7上限警告值使能
        传感器7上限警告值阈值或百分比
        传感器7上限警告值返回值或百分比
        传感器7上限警告值延时值
        传感器7下限警告值使能
        传感器7下限警告值阈值或百分比
        传感器7下限警告值返回值或百分比
        传感器7下限警告值延时值
        冷却控制使能
        打开
        关闭
        最长冷却时间
        总数
    End Enum

    ''' <summary>
    ''' There are sixty OEM entries (0 to 59), then sixty end-user entries (60 to 119), then 主题选择 at
    ''' 120, so 总数 is 121. End-user theme N has the value 59 + N.
    ''' </summary>
    Public Enum Config_3000
        ''' <summary>
        ''' Value 0, the first OEM entry.
        ''' </summary>
        OEM工厂主题1
        OEM工厂主题2
        OEM工厂主题3
        OEM工厂主题4
        OEM工厂主题5
        OEM工厂主题6
        OEM工厂主题7
        OEM工厂主题8
        OEM工厂主题9
        OEM工厂主题10
        OEM工厂主题11
        OEM工厂主题12
        OEM工厂主题13
        OEM工厂主题14
        OEM工厂主题15
        OEM工厂主题16
        OEM工厂主题17
        OEM工厂主题18
        OEM工厂主题19
        OEM工厂主题20
        OEM工厂主题21
        OEM工厂主题22
        OEM工厂主题23
        OEM工厂主题24
        OEM工厂主题25
        OEM工厂主题26
        OEM工厂主题27
        OEM工厂主题28
        OEM工厂主题29
        OEM工厂主题30
        OEM工厂主题31
        OEM工厂主题32
        OEM工厂主题33
        OEM工厂主题34
        OEM工厂主题35
        OEM工厂主题36
        OEM工厂主题37
        OEM工厂主题38
        OEM工厂主题39
        OEM工厂主题40
        OEM工厂主题41
        OEM工厂主题42
        OEM工厂主题43
        OEM工厂主题44
        OEM工厂主题45
        OEM工厂主题46
        OEM工厂主题47
        OEM工厂主题48
        OEM工厂主题49
        OEM工厂主题50
        OEM工厂主题51
        OEM工厂主题52
        OEM工厂主题53
        OEM工厂主题54
        OEM工厂主题55
        OEM工厂主题56
        OEM工厂主题57
        OEM工厂主题58
        OEM工厂主题59
        ''' <summary>
        ''' Value 59, the last OEM entry. The next member, 终端用户主题1, is 60.
        ''' </summary>
        OEM工厂主题60
        终端用户主题1
        终端用户主题2
        终端用户主题3
        终端用户主题4
        终端用户主题5
        终端用户主题6
        终端用户主题7
        终端用户主题8
        终端用户主题9
        终端用户主题10
        终端用户主题11
        终端用户主题12
        终端用户主题13
        终端用户主题14
        终端用户主题15
        终端用户主题16
        终端用户主题17
        终端用户主题18
        终端用户主题19
        终端用户主题20
        终端用户主题21
        终端用户主题22
        终端用户主题23
        终端用户主题24
        终端用户主题25
        终端用户主题26
        终端用户主题27
        终端用户主题28
        终端用户主题29
        终端用户主题30
        终端用户主题31
        终端用户主题32
        终端用户主题33
        终端用户主题34
        终端用户主题35
        终端用户主题36
        终端用户主题37
        终端用户主题38
        终端用户主题39
        终端用户主题40
        终端用户主题41
        终端用户主题42
        终端用户主题43
        终端用户主题44
        终端用户主题45
        终端用户主题46
        终端用户主题47
        终端用户主题48
        终端用户主题49
        终端用户主题50
        终端用户主题51
        终端用户主题52
        终端用户主题53
        终端用户主题54
        终端用户主题55
        终端用户主题56
        终端用户主题57
        终端用户主题58
        终端用户主题59
        终端用户主题60
        主题选择
        总数
    End Enum

    ''' <summary>
    ''' Thirteen sources with ten strings each. Input n string k is (n−1)×10 + (k−1). Programmable
    ''' sensor n string k is 60 + (n−1)×10 + (k−1). For example, sensor 2 string 3 is 72, so base
    ''' plus value gives 4072.
    ''' </summary>
    Public Enum Config_Strings_4000
        开关量输入口1字符串1
        开关量输入口1字符串2
        开关量输入口1字符串3
        开关量输入口1字符串4
        开关量输入口1字符串5
        开关量输入口1字符串6
        开关量输入口1字符串7
        开关量输入口1字符串8
        开关量输入口1字符串9
        开关量输入口1字符串10
        开关量输入口2字符串1
        开关量输入口2字符串2
        开关量输入口2字符串3
        开关量输入口2字符串4
        开关量输入口2字符串5
        开关量输入口2字符串6
        开关量输入口2字符串7
        开关量输入口2字符串8
        开关量输入口2字符串9
        开关量输入口2字符串10
        开关量输入口3字符串1
        开关量输入口3字符串2
        开关量输入口3字符串3
        开关量输入口3字符串4
        开关量输入口3字符串5
        开关量输入口3字符串6
        开关量输入口3字符串7
        开关量输入口3字符串8
        开关量输入口3字符串9
        开关量输入口3字符串10
        开关量输入口4字符串1
        开关量输入口4字符串2
        开关量输入口4字符串3
        开关量输入口4字符串4
        开关量输入口4字符串5
        开关量输入口4字符串6
        开关量输入口4字符串7
        开关量输入口4字符串8
        开关量输入口4字符串9
        开关量输入口4字符串10
        开关量输入口5字符串1
        开关量输入口5字符串2
        开关量输入口5字符串3
        开关量输入口5字符串4
        开关量输入口5字符串5
        开关量输入口5字符串6
        开关量输入口5字符串7
        开关量输入口5字符串8
        开关量输入口5字符串9
        开关量输入口5字符串10
        开关量输入口6字符串1
        开关量输入口6字符串2
        开关量输入口6字符串3
        开关量输入口6字符串4
        开关量输入口6字符串5
        开关量输入口6字符串6
        开关量输入口6字符串7
        开关量输入口6字符串8
        开关量输入口6字符串9
        开关量输入口6字符串10
        可编程传感器1字符串1
        可编程传感器1字符串2
        可编程传感器1字符串3
        可编程传感器1字符串4
        可编程传感器1字符串5
        可编程传感器1字符串6
        可编程传感器1字符串7
        可编程传感器1字符串8
        可编程传感器1字符串9
        可编程传感器1字符串10
        可编程传感器2字符串1
        可编程传感器2字符串2
        可编程传感器2字符串3
        可编程传感器2字符串4
        可编程传感器2字符串5
        可编程传感器2字符串6
        可编程传感器2字符串7
        可编程传感器2字符串8
        可编程传感器2字符串9
        可编程传感器2字符串10
        可编程传感器3字符串1
        可编程传感器3字符串2
        可编程传感器3字符串3
        可编程传感器3字符串4
        可编程传感器3字符串5
        可编程传感器3字符串6
        可编程传感器3字符串7
        可编程传感器3字符串8
        可编程传感器3字符串9
        可编程传感器3字符串10
        可编程传感器4字符串1
        可编程传感器4字符串2
        可编程传感器4字符串3
        可编程传感器4字符串4
        可编程传感器4字符串5
        可编程传感器4字符串6
        可编程传感器4字符串7
        可编程传感器4字符串8
        可编程传感器4字符串9
        可编程传感器4字符串10
        可编程传感器5字符串1
        可编程传感器5字符串2
        可编程传感器5字符串3
        可编程传感器5字符串4
        可编程传感器5字符串5
        可编程传感器5字符串6
        可编程传感器5字符串7
        可编程传感器5字符串8
        可编程传感器5字符串9
        可编程传感器5字符串10
        可编程传感器6字符串1
        可编程传感器6字符串2
        可编程传感器6字符串3
        可编程传感器6字符串4
        可编程传感器6字符串5
        可编程传感器6字符串6
        可编程传感器6字符串7
        可编程传感器6字符串8
        可编程传感器6字符串9
        可编程传感器6字符串10
        可编程传感器7字符串1
        可编程传感器7字符串2
        可编程传感器7字符串3
        可编程传感器7字符串4
        可编程传感器7字符串5
        可编程传感器7字符串6
        可编程传感器7字符串7
        可编程传感器7字符串8
        可编程传感器7字符串9
        可编程传感器7字符串10
        总数
    End Enum

    ''' <summary>
    ''' There are 152 entries. Most reserved names equal their own value (保留17 through 22, 56, 67,
    ''' 82 through 85, 95 through 97, 107 through 109), but 保留8 and 保留9 sit at 32 and 33. Entries 72
    ''' to 78 hold the controller time, in the same order as AdjustDateTime.
    ''' </summary>
    Public Enum Monitor
        保留0 '0
        保留1 '1
        保留2 '2
        保留3 '3
        保留4 '4
        保留5 '5
        保留6 '6
        发电UA '7
        发电UB '8
        发电UC '9
        发电UAB '10
        发电UBC '11
        发电UCA '12
        发电频率 '13
        ''' <summary>
        ''' The phase currents are 14 to 16. They follow the generator voltages (7 to 12) and
        ''' frequency (13).
        ''' </summary>
        A相电流 '14
        B相电流 '15
        C相电流 '16
        保留17
        保留18
        保留19
        保留20
        保留21
        保留22
        转速 '23
        电池电压 '24
        ''' <summary>
        ''' Value 25. Unlike its neighbours it has no trailing value note; it lies between 电池电压 (24)
        ''' and 有功功率 (26).
        ''' </summary>
        D正电压
        有功功率 '26
        无功功率 '27
        视在功率 '28
        功率因数 '29
        维护倒计时小时 ''30
        维护倒计时分 ''31
        保留8 ''保留增加备份
        保留9
        发电机状态
        发电机状态延时
        自动运行状态
        自动运行状态延时
        ''' <summary>
        ''' Each status entry is immediately followed by its 延时 entry: 34/35, 36/37, this pair at
        ''' 38/39, and 40/41.
        ''' </summary>
        ATS运行状态
        ATS运行状态延时
        市电状态
        市电状态延时
        油机运行累计小时高位
        油机运行累计小时低位
        油机运行累计分钟
        油机运行累计秒种
        累计开机次数高位
        累计开机次数低位
        累计电能高位
        累计电能低位
        软件版本
        控制器硬件版本
        ''' <summary>
        ''' The per-phase active powers are 52 to 54. The per-phase power factor, reactive and
        ''' apparent values sit much later, at 98 to 106.
        ''' </summary>
        A相有功功率
        B相有功功率
        C相有功功率
        负载输出百分比
        保留56
        保留57
        冷却液位
        机油温度
        冷却液压力
        燃油压力
        燃油温度
        进气口温度
        排气口温度
        涡轮压力
        燃油消耗
        保留67
        累计燃油消耗低位
        累计燃油消耗高位
        单片机内部温度
        控制器型号 ''设定
        控制器时间年 '信息
        控制器时间月
        控制器时间日
        控制器时间星期
        控制器时间时
        控制器时间分
        控制器时间秒
        发布年
        发布月
        发布日
        保留82
        保留83
        保留84
        保留85
        ''' <summary>
        ''' This pair is ordered high then low (86, 87). 累计燃油消耗 is ordered the other way, with 低位 at
        ''' 68 before 高位 at 69.
        ''' </summary>
        mtuHoursH ''R/O MTU Hours High
        mtuHours ''R/O MTU Hours
        mtuFc ''R/O MTU Fc
        mtuDroop ''R/O MTU Droop 0.00 - 20.00%
        mtuSpeedDemand ''R/O MTU Speed Demand
        mtuSSD ''R/O MTU SSD ON/OFF[0/1]
        发电UA相位
        发电UB相位
        发电UC相位
        保留95
        保留96
        保留97
        ''' <summary>
        ''' Three per-phase sets, each ordered A, B, C: power factor 98 to 100, reactive 101 to 103
        ''' and apparent 104 to 106.
        ''' </summary>
        A相功率因数
        B相功率因数
        C相功率因数
        A相无功功率
        B相无功功率
        C相无功功率
        A相视在功率
        B相视在功率
        C相视在功率
        保留107
        保留108
        保留109
        传感器公共端 '公用 ''U324 RO 0.0~100.0                    0         1% 110   90A6H                                            传感器公共端值(%)
        电池组电压值
        ''' <summary>
        ''' The shutdown triple is FMI, SPNH, SPN (112 to 114), while the warning triple is SPNH,
        ''' SPN, FMI (115 to 117). The two do not share an order.
        ''' </summary>
        ECU停机FMI
        ECU停机SPNH
        ECU停机SPN
        ECU警告SPNH
        ECU警告SPN
        ECU警告FMI
        ''' <summary>
        ''' Six consecutive words, 118 to 123, in the order written.
        ''' </summary>
        MCUID_H1H
        MCUID_H1
        MCUID_H2H
        MCUID_H2
        MCUID_LH
        MCUID_L
        ''' <summary>
        ''' MCU温度 is 124 and LCD温度 is 125. 单片机内部温度 is a separate entry at 70.
        ''' </summary>
        MCU温度
        LCD温度
        可编程1数值
        可编程2数值
        可编程3数值
        可编程4数值
        可编程5数值
        可编程6数值
        可编程7数值
        可编程1电阻值
        可编程2电阻值
        可编程3电阻值
        可编程4电阻值
        可编程5电阻值
        可编程6电阻值
        可编程7电阻值
        输出值4_20mA
        传感器位置1数值_CAN
        传感器位置2数值_CAN
        传感器位置3数值_CAN
        传感器位置4数值_CAN
        传感器位置5数值_CAN
        传感器位置6数值_CAN
        传感器位置7数值_CAN
        传感器位置8数值_CAN
        传感器位置9数值_CAN
        传感器位置10数值_CAN
        传感器位置11数值_CAN
        总数
        'Count
    End Enum

#End Region

    ''' <summary>
    ''' Twenty-two members numbering the groups: JianKong.JianKongN = N − 1, and 总数 = 22, which
    ''' gives 22 × 8 = 176 named slots. The members share names with the enum types above, so
    ''' qualify them, for example JianKong.JianKong5 for value 4.
    ''' </summary>
    Public Enum JianKong
        JianKong1
        JianKong2
        JianKong3
        JianKong4
        JianKong5
        JianKong6
        JianKong7
        JianKong8
        JianKong9
        JianKong10
        JianKong11
        JianKong12
        JianKong13
        JianKong14
        JianKong15
        JianKong16
        JianKong17
        JianKong18
        JianKong19
        JianKong20
        JianKong21
        ''' <summary>
        ''' Value 21, the last group, so 总数 is 22.
        ''' </summary>
        JianKong22
        总数
    End Enum
#End Region

#End Region

End Module
