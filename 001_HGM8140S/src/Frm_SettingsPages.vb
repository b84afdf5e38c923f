' The settings pages that HGM6100N.TreeViewEvents opens. Each names only its blocks and members;
' Frm_ConfigPage lists them. Frm_Sensor and Frm_Mains are in their own files.

Public Class Frm_Module
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Passing the same member as first and last adds that single entry.
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.面板按键禁止, Config_1000.面板按键禁止)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.上电模式选择, Config_1000.口令)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.开机界面使能, Config_2000.开机界面延时)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.温度单位, Config_2000.压力单位)
        ' Going from 0 to 总数 - 1 takes every member of the block up to 总数.
        AddEntries(BigConfig_Display_2200, GetType(Config_Display_2200), 0, Config_Display_2200.总数 - 1)
        AddEntries(BigConfig_IP_2500, GetType(Config_IP_2500), 0, Config_IP_2500.总数 - 1)
    End Sub
End Class

Public Class Frm_Gens
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Each call adds the members from first to last of the named enum, in that enum's order.
        ' Members outside the ranges are left off this page.
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.发电机极数, Config_1000.发电欠压停机阈值)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.欠频停机阈值, Config_1000.过频停机阈值)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.交流制式, Config_1000.交流制式)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.发电不检测选项, Config_2000.发电不检测选项)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.欠频警告阈值, Config_2000.欠频警告返回值)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.过压警告阈值, Config_2000.过频警告返回值)
    End Sub
End Class

Public Class Frm_Timer
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.开机延时, Config_1000.合闸时间)
    End Sub
End Class

Public Class Frm_Engine
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Single-member calls such as this one pick out one entry between larger ranges of the
        ' same block.
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.发动机齿数, Config_1000.发动机齿数)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.欠速停机阈值, Config_1000.超速停机阈值)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.水温过高停机值, Config_1000.速度信号丢失延时)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.充电失败电压, Config_1000.电池电压过低阈值)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.温度传感器开路动作, Config_1000.油压传感器开路动作)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.温度高禁止停机使能, Config_1000.油压低禁止停机使能)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.起动成功条件, Config_1000.起动成功时油压延时)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.发动机类型, Config_2000.发动机类型)
        ' The ranges of Config_2000 follow those of Config_1000, so the page groups entries by
        ' block.
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.油箱容积使能, Config_2000.SPN报警版本)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.燃气发动机定时器使能, Config_2000.点火关闭延时)
    End Sub
End Class

Public Class Frm_Loads
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.逆功率使能, Config_1000.逆功率延时值)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.电流互感器变比, Config_1000.过流延时)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.过流类型, Config_1000.延时倍率)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.过流动作, Config_1000.过流动作)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.过功率动作, Config_2000.过功率延时值)
    End Sub
End Class

''' <summary>The switched helpers: fuel pump, heater, battery-bank start and stop, cooling.</summary>
Public Class Frm_Switch
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' The off threshold and the on threshold are added as separate one-entry calls.
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.燃油泵关阈值, Config_1000.燃油泵关阈值)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.燃油泵开阈值, Config_1000.燃油泵开阈值)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.燃油泵最长输出时间, Config_2000.燃油泵最长输出时间)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.加热器打开阈值, Config_2000.最长加热时间)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.电池组电压起动使能, Config_2000.停机延时值)
        ' Cooling entries are taken at their Config_SensorAlarm_2800 offsets with no per-sensor
        ' shift, unlike Frm_Sensor, which adds n * 19.
        AddEntries(BigConfig_SensorAlarm_2800, GetType(Config_SensorAlarm_2800), Config_SensorAlarm_2800.冷却控制使能, Config_SensorAlarm_2800.最长冷却时间)
    End Sub
End Class

Public Class Frm_Input
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.输入口1有效类型, Config_1000.输入口5有效类型)
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.输入口1设置, Config_1000.输入口5输入延时)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.输入口6设置, Config_2000.输入口6有效类型)
        ' Adds the whole user-input block after the fixed inputs of Config_1000 and Config_2000.
        AddEntries(BigConfig_UserInput_2600, GetType(Config_UserInput_2600), 0, Config_UserInput_2600.总数 - 1)
    End Sub
End Class

Public Class Frm_Output
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.开关量输出口1设置, Config_1000.开关量输出口4设置)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.开关量输出口5设置, Config_2000.开关量输出口5设置)
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.开关量输出口6设置, Config_2000.输出口7输出类型)
        ' Only the output-type members of Config_UserOutput_2650 are added here; the user-output
        ' and combined pages take the other ranges of that block.
        AddEntries(BigConfig_UserOutput_2650, GetType(Config_UserOutput_2650), Config_UserOutput_2650.输出口1输出类型, Config_UserOutput_2650.输出口5输出类型)
    End Sub
End Class

''' <summary>User output Tag ("1" to "6"): its five entries of Config_UserOutput_2650.</summary>
Public Class Frm_Out_Delay_User
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Tag must convert to a whole number. Tag "3" gives entries 10 to 14: five entries per
        ' output, counted from 0.
        Dim n As Integer = CInt(Tag)
        AddEntries(BigConfig_UserOutput_2650, GetType(Config_UserOutput_2650), (n - 1) * 5, n * 5 - 1)
    End Sub
End Class

''' <summary>Combined outputs Tag ("1_2", "3_4" or "5_6"): six entries of each of the two.</summary>
Public Class Frm_Out_Relay_Com
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Uses the first and last characters of Tag. "3_4" gives first = 3 and last = 4, so the
        ' range runs from 自定义组合输出1或输出1有效类型 + 12 to + 23, six entries for each of the two outputs.
        Dim first As Integer = CInt(Microsoft.VisualBasic.Left(Tag, 1))
        Dim last As Integer = CInt(Microsoft.VisualBasic.Right(Tag, 1))
        AddEntries(BigConfig_UserOutput_2650, GetType(Config_UserOutput_2650), Config_UserOutput_2650.自定义组合输出1或输出1有效类型 + (first - 1) * 6, Config_UserOutput_2650.自定义组合输出1或输出1有效类型 + last * 6 - 1)
    End Sub
End Class

''' <summary>Scheduled run.</summary>
Public Class Frm_Start
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Takes the range from the enable setting to the run duration.
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.定时开机使能设置, Config_2000.定时开机运行时间)
    End Sub
End Class

''' <summary>Scheduled not run.</summary>
Public Class Frm_Stop
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Takes the range from the enable setting to the duration, mirroring Frm_Start.
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.不开机使能设置, Config_2000.不开机持续时间)
    End Sub
End Class

Public Class Frm_Maintenance
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        AddEntries(BigConfig_1000, GetType(Config_1000), Config_1000.维护时间设置, Config_1000.维护时间到动作)
        ' Maintenance entries come from two blocks: the time and action in Config_1000, then the
        ' type up to the password in Config_2000.
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.维护类型, Config_2000.维护密码)
    End Sub
End Class

Public Class Frm_MasterAndSlaver
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.循环开机使能, Config_2000.备机运行时间)
        ' The port selection is added after the range that ends with the standby run time.
        AddEntries(BigConfig_2000, GetType(Config_2000), Config_2000.循环端口选择, Config_2000.循环端口选择)
    End Sub
End Class

Public Class Frm_AIN16_M02_4_20mA
    Inherits Frm_ConfigPage
    Protected Overrides Sub AddEntries()
        ' Takes the range of Config_UserOutput_2650 from the reverse-output enable to the
        ' stability setting.
        AddEntries(BigConfig_UserOutput_2650, GetType(Config_UserOutput_2650), Config_UserOutput_2650.反向输出使能, Config_UserOutput_2650.稳定度I)
    End Sub
End Class
