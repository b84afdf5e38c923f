' Builds an initial set of configuration register values and hands them to BigConfig objects.
' SetInitvalue fills ten public module-level UInt16 tables with literal values, one table per
' register block. It then clears the text fields of Config_String and Monitor_String and fills the
' string-register table with one repeated word. Only after all that does it construct BigConfig
' objects, each from a table, an address constant, the table's Length and a label, so every object
' is built from filled data. Most blocks use a running index, so the order of statements, not the
' trailing register labels, decides where each value lands.
Imports HGM8140S.Define_6100N
Imports HGM8140S.Mod_Enum_6100N

''' <summary>
''' The tables are Public module members, so every part of the program reads and writes the same
''' arrays. They keep whatever was last written to them, which is why SetInitvalue writes every slot
''' explicitly instead of relying on the zero each UInt16 element starts with.
''' </summary>
Module Initvalue_6100N

    ''' <summary>
    ''' VB declares the upper bound, not the count: (80) gives 81 slots, indexes 0 to 80, and
    ''' InitValue_Config_1000.Length later reports 81. The same rule gives every table below one
    ''' slot more than the number in parentheses.
    ''' </summary>
    Public InitValue_Config_1000(80) As UInt16
    ''' <summary>
    ''' 112 slots, 0 to 111. The 1106 block writes exactly 112 values, so its running index finishes
    ''' equal to Length.
    ''' </summary>
    Public InitValue_Config_1106(111) As UInt16
    ''' <summary>
    ''' 77 slots, 0 to 76, all written in order by the 2000 block.
    ''' </summary>
    Public InitValue_Config_2000(76) As UInt16
    ''' <summary>
    ''' 3 slots, and the display block writes all three.
    ''' </summary>
    Public InitValue_Config_Display_2200(2) As UInt16
    ''' <summary>
    ''' 24 slots; the IP block writes one value into each slot, 0 through 23.
    ''' </summary>
    Public InitValue_Config_IP_2500(23) As UInt16
    ''' <summary>
    ''' 18 slots, all set back to 0 by the user-input block.
    ''' </summary>
    Public InitValue_Config_UserInput_2600(17) As UInt16
    ''' <summary>
    ''' 102 slots, 0 to 101, filled by two runs of statements separated by a blank line that does
    ''' not affect numbering.
    ''' </summary>
    Public InitValue_Config_UserOutput_2700(101) As UInt16
    ''' <summary>
    ''' 137 slots: seven repetitions of a 19-slot pattern (133 slots) followed by a 4-slot tail.
    ''' </summary>
    Public InitValue_Config_SensorAlarm_2800(136) As UInt16
    ''' <summary>
    ''' 121 slots, 0 to 120, which is why the last statement of its block is marked 120.
    ''' </summary>
    Public InitValue_Config_3000(120) As UInt16
    ''' <summary>
    ''' 130 slots, filled by a loop rather than by individual statements, so its size can change
    ''' without editing the loop.
    ''' </summary>
    Public InitValue_Config_Strings_4000(129) As UInt16

    ''' <summary>
    ''' Writes every table and constructs the BigConfig_ objects only at its end, so those variables
    ''' receive objects built from fully filled tables. Running it again overwrites every slot with
    ''' these values and replaces each BigConfig_ variable with a new object. If a block gets more
    ''' statements than its table holds, IndexOutOfRangeException stops the method partway through.
    ''' The later tables then keep their previous contents, and no BigConfig_ variable is reassigned
    ''' on that call.
    ''' </summary>
    Public Sub SetInitvalue()
        ' Loop counter for the string-register fill near the end; the other blocks count with itm
        ' instead.
        Dim i As Integer

        '-----------------------config From 1000 to 1050-------------------
        InitValue_Config_1000(0) = 0 '1000 额定功率 0.1kW
        ' This block addresses slots by explicit index, so each statement stands alone and
        ' reordering them changes nothing. For indexes 0 to 44 the trailing label is 1000 plus the
        ' index; for example, index 23 is labeled 1023.
        InitValue_Config_1000(1) = 0
        InitValue_Config_1000(2) = 28 '1002 额定转速 rpm
        InitValue_Config_1000(3) = 14 '1003 脉冲数
        InitValue_Config_1000(4) = 5 '1004 速度输入模式
        ' Any replacement literal must stay within 0 to 65535, because the table is UInt16. A
        ' negative or larger constant no longer compiles.
        InitValue_Config_1000(5) = 21845 ' 1005 切换频率 母线1.5倍同步速度频率换向
        ' Slot 45 is written here, out of index order, and again by the statement for index 45
        ' further down. The later write is the one that lasts, and both currently store 0, so
        ' changing only this line has no effect on the final table.
        InitValue_Config_1000(45) = 0 '1005 控制器地址
        InitValue_Config_1000(6) = 1 '1006 控制器地址
        InitValue_Config_1000(7) = 1 '1007 OUT 口 2 设置
        InitValue_Config_1000(8) = 3 '1008 OUT 口 3 设置
        InitValue_Config_1000(9) = 0 '1009 OUT 口 4 设置
        InitValue_Config_1000(10) = 8 '1010 ECU 通讯地址
        InitValue_Config_1000(11) = 10 '1011 ECU 单机主动通讯时间配置
        InitValue_Config_1000(12) = 10 '1012 ECU 单机主动通讯时间配置
        InitValue_Config_1000(13) = 0 '1013 同步时间
        InitValue_Config_1000(14) = 10 '1014 负载合闸转速
        InitValue_Config_1000(15) = 10 '1015 负载合闸延迟
        InitValue_Config_1000(16) = 0 '1016 总短路保护
        InitValue_Config_1000(17) = 20 '1017 辅助系列启动时间
        InitValue_Config_1000(18) = 0 '1018 预留
        InitValue_Config_1000(19) = 50 '1019 怠速转速
        InitValue_Config_1000(20) = 1180 '1020 回油阀最大输出脉宽
        InitValue_Config_1000(21) = 4 '1021 回油阀 Tn 时间
        InitValue_Config_1000(22) = 100 '1022 回油阀 Tm 时间
        InitValue_Config_1000(23) = 264 '1023 电力保护第一电流段动作时间
        InitValue_Config_1000(24) = 196 '1024 电力保护第二电流段动作时间
        InitValue_Config_1000(25) = 1200 '1025 电力保护第三电流段动作时间
        InitValue_Config_1000(26) = 1710 '1026 电力保护第四电流段动作时间
        InitValue_Config_1000(27) = 450 '1027 电力保护第五电流段动作时间
        InitValue_Config_1000(28) = 570 '1028 电力接地保护第一电流段动作时间
        InitValue_Config_1000(29) = 98 '1029 电力接地保护第二电流段动作时间
        InitValue_Config_1000(30) = 103 '1030 电力接地保护第三电流段动作时间
        InitValue_Config_1000(31) = 10 '1031 电力接地保护第四电流段动作时间
        InitValue_Config_1000(32) = 50 '1032 电压差保护时间
        InitValue_Config_1000(33) = 80 '1033 频率差保护时间
        InitValue_Config_1000(34) = 0 '1034 相位差保护时间
        InitValue_Config_1000(35) = 0 '1035 备用
        InitValue_Config_1000(36) = 0 '1036 发电机短路保护延时
        InitValue_Config_1000(37) = 0 '1037 上调频率 负载
        InitValue_Config_1000(38) = 0 '1038 下调频率 负载
        InitValue_Config_1000(39) = 60 '1039 上升斜率
        InitValue_Config_1000(40) = 330 '1040 下降斜率
        InitValue_Config_1000(41) = 80 '1041 合闸延时时间(平台到软起结束)
        InitValue_Config_1000(42) = 25 '1042 高发动机温度
        InitValue_Config_1000(43) = 1 '1043 荧光屏语言　1中文  2 英文  3 俄文
        InitValue_Config_1000(44) = 1 '1044 保留
        InitValue_Config_1000(45) = 0
        ' From index 46 the labels jump to 1051, so 1000 plus the index no longer gives the label.
        ' Index 46 carries 1051, and index 51 below carries 1106.
        InitValue_Config_1000(46) = 500 '1051 转速PID P值
        InitValue_Config_1000(47) = 500 '1052 转速PID I值
        InitValue_Config_1000(48) = 120 '1053 同期时间
        InitValue_Config_1000(49) = 30 '1054 同期压差基值
        InitValue_Config_1000(50) = 250 '1055 同期频差基值
        ' Labels from here reuse numbers that also appear in the InitValue_Config_1106 block. The
        ' two tables are separate arrays, so a value written here cannot change that table.
        InitValue_Config_1000(51) = 0 '1106 模拟量输入类型
        InitValue_Config_1000(52) = 2 '1107 母联断路器合闸脉冲宽度
        InitValue_Config_1000(53) = 3 '1108 柴油机组A断路器合闸脉冲宽度
        InitValue_Config_1000(54) = 5 '1109 柴机组B断路器合闸脉冲
        InitValue_Config_1000(55) = 6 '1110 公共负载断路器合闸脉冲
        InitValue_Config_1000(56) = 0 '1111 手/自动程控模式下自动停机失败后的处理操作
        InitValue_Config_1000(57) = 36 '1112 温度传感器1 0=无 1=可编程温度 2=电阻型：0-6K 后面增加的温度传感器配置参数必须为2
        InitValue_Config_1000(58) = 1 '1113 传感器1的AD值最小时的实际物理量 无效果
        InitValue_Config_1000(59) = 20 '1114 传感器1的AD值最小时的实际物理量	  无效果
        InitValue_Config_1000(60) = 2 '1115 传感器2的AD值最小时的实际物理量 0=无 1=可编程温度 2=电阻型：0-6K 3=电子机油压力型号 4=4-20mA
        InitValue_Config_1000(61) = 20 '1121 传感器2的AD值最大时的实际物理量
        InitValue_Config_1000(62) = 10 '1117 传感器2的AD值最小时的实际物理量
        InitValue_Config_1000(63) = 20 '1118 传感器2的AD值最大时的实际物理量
        InitValue_Config_1000(64) = 11 '1119 传感器3的AD值最小时的实际物理量 0=无 1=可编程温度 2=电阻型：0-6K 3=电子机油压力型号 4=4-20mA
        InitValue_Config_1000(65) = 20 '1120 传感器3的AD值最大时的实际物理量
        InitValue_Config_1000(66) = 12 '1121 传感器3的AD值最小时的实际物理量
        InitValue_Config_1000(67) = 20 '1122 传感器3的AD值最大时的实际物理量
        InitValue_Config_1000(68) = 0 '1121 最小油压报警
        InitValue_Config_1000(69) = 0 '1122 预留
        InitValue_Config_1000(70) = 0 '1123 预留
        InitValue_Config_1000(71) = 1 '1124 预留
        InitValue_Config_1000(72) = 1 '1125 预留
        InitValue_Config_1000(73) = 318 '1126 固定电压偏置值
        InitValue_Config_1000(74) = 2 '1127 电压PID控制P
        InitValue_Config_1000(75) = 360 '1128 电压PID控制I
        InitValue_Config_1000(76) = 140 '1129 电压PID控制D
        InitValue_Config_1000(77) = 200 '1130 预留
        InitValue_Config_1000(78) = 0 '1131 预留
        InitValue_Config_1000(79) = 0 '1132 预留
        ' Index 80 is the declared upper bound, so this is the last slot. Adding an index 81 would
        ' throw IndexOutOfRangeException at run time unless the declaration is widened too.
        InitValue_Config_1000(80) = 0
        '-----------------------config From 1107 to 1152-------------------
        Dim itm = 0
        ' From here on, each statement writes slot itm and then increments it, with the colon
        ' putting both on one line; this first one writes slot 0 and leaves itm at 1. Because
        ' position decides the slot, inserting or deleting a statement shifts every later value by
        ' one. The trailing labels repeat and restart below, so they cannot be used to locate a
        ' slot; count statements instead.
        InitValue_Config_1106(itm) = 40 : itm += 1          '1107 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 50 : itm += 1          '1108 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 120 : itm += 1         '1109 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 130 : itm += 1         '1110 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 175 : itm += 1         '1111 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 185 : itm += 1         '1112 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 190 : itm += 1         '1113 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 200 : itm += 1         '1114 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 0 : itm += 1           '1115 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 10 : itm += 1          '1116 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 20 : itm += 1          '1117 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 40 : itm += 1          '1118 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 50 : itm += 1          '1119 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 60 : itm += 1          '1120 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 80 : itm += 1          '1121 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 100 : itm += 1         '1122 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 40 : itm += 1          '1123 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 50 : itm += 1          '1124 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 120 : itm += 1         '1125 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 130 : itm += 1         '1126 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 175 : itm += 1         '1127 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 185 : itm += 1         '1128 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 190 : itm += 1         '1129 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 200 : itm += 1         '1130 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 0 : itm += 1           '1131 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 10 : itm += 1          '1132 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 20 : itm += 1          '1133 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 40 : itm += 1          '1134 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 50 : itm += 1          '1135 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 60 : itm += 1          '1136 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 80 : itm += 1          '1137 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 100 : itm += 1         '1138 简单温度传感器覆盖范围

        ' This run starts at slot 32, after the 32 statements above. Its 16 values are the same
        ' sequence as slots 0 to 15 and 16 to 31, so keeping the three runs equal means editing
        ' all three.
        InitValue_Config_1106(itm) = 40 : itm += 1          '1108 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 50 : itm += 1          '1109 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 120 : itm += 1         '1110 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 130 : itm += 1         '1111 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 175 : itm += 1         '1112 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 185 : itm += 1         '1113 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 190 : itm += 1         '1114 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 200 : itm += 1         '1115 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 0 : itm += 1           '1116 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 10 : itm += 1          '1117 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 20 : itm += 1          '1118 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 40 : itm += 1          '1119 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 50 : itm += 1          '1120 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 60 : itm += 1          '1121 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 80 : itm += 1          '1122 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 100 : itm += 1         '1123 简单温度传感器覆盖范围

        ' Slots 48 to 64. The first eight values rise from 0 to 7320, and the next nine fall from
        ' 180 to 0. Count statements from 48 to find one, since the leading label numbers restart
        ' here.
        InitValue_Config_1106(itm) = 0 : itm += 1           '1109 点9	传感器曲线值0%（电阻）
        InitValue_Config_1106(itm) = 170 : itm += 1         '1110 点1	传感器曲线值1%（电阻）
        InitValue_Config_1106(itm) = 280 : itm += 1         '1111 点2	传感器曲线值2%（电阻）
        InitValue_Config_1106(itm) = 360 : itm += 1         '1112 点3	传感器曲线值4%（电阻）
        InitValue_Config_1106(itm) = 640 : itm += 1         '1113 点4	传感器曲线值8%（电阻）
        InitValue_Config_1106(itm) = 1280 : itm += 1        '1114 点5	传感器曲线值16%（电阻）
        InitValue_Config_1106(itm) = 2880 : itm += 1        '1115 点6	传感器曲线值32%（电阻）
        InitValue_Config_1106(itm) = 7320 : itm += 1        '1116 点7	传感器曲线值64%（电阻）
        InitValue_Config_1106(itm) = 180 : itm += 1         '1117 点0	传感器曲线值0%（温度）+40度
        InitValue_Config_1106(itm) = 130 : itm += 1         '1118 点1	传感器曲线值1%（温度）+50度
        InitValue_Config_1106(itm) = 110 : itm += 1         '1119 点2	传感器曲线值2%（温度）+60度
        InitValue_Config_1106(itm) = 100 : itm += 1         '1120 点3	传感器曲线值4%（温度）+70度
        InitValue_Config_1106(itm) = 80 : itm += 1          '1121 点4	传感器曲线值8%（温度）+95度
        InitValue_Config_1106(itm) = 60 : itm += 1          '1122 点5	传感器曲线值16%（温度）+100度
        InitValue_Config_1106(itm) = 40 : itm += 1          '1123 点6	传感器曲线值32%（温度）+120度
        InitValue_Config_1106(itm) = 20 : itm += 1          '1124 点7	传感器曲线值64%（温度）+150度
        InitValue_Config_1106(itm) = 0 : itm += 1           '1125 点8   傳感器曲線值100%（温度）+250度

        ' Slots 65 to 79, fifteen statements. Slot 79 gets 1000, the same value as slot 78.
        InitValue_Config_1106(itm) = 100 : itm += 1         '1126 点1	传感器曲线值4%（电阻）
        InitValue_Config_1106(itm) = 490 : itm += 1         '1127 点2	传感器曲线值8%（电阻）
        InitValue_Config_1106(itm) = 880 : itm += 1         '1128 点3	传感器曲线值12%（电阻）
        InitValue_Config_1106(itm) = 1190 : itm += 1        '1129 点4	传感器曲线值16%（电阻）
        InitValue_Config_1106(itm) = 1490 : itm += 1        '1130 点5	传感器曲线值40%（电阻）
        InitValue_Config_1106(itm) = 1780 : itm += 1        '1131 点6	传感器曲线值48%（电阻）
        InitValue_Config_1106(itm) = 2400 : itm += 1        '1132 点7	传感器曲线值64%（电阻）
        InitValue_Config_1106(itm) = 0 : itm += 1           '1133 点0	传感器曲线值4% （压力）+0kpa           \(以硬铜线接地阻值为 0 ohm)
        InitValue_Config_1106(itm) = 0 : itm += 1           '1134 点1	传感器曲线值8% （压力）+200kpa       \(以 36Ohm 电阻接地，故障报警值)
        InitValue_Config_1106(itm) = 200 : itm += 1         '1135 点2	传感器曲线值16%（压力）+300kpa       \(以 80 Ohm电阻接地，报警值)
        InitValue_Config_1106(itm) = 400 : itm += 1         '1136 点3	传感器曲线值40%（压力）+420kpa       \(满阻值，或者无传感器)
        InitValue_Config_1106(itm) = 600 : itm += 1         '1137 点4	传感器曲线值48%（压力）+600kpa
        InitValue_Config_1106(itm) = 800 : itm += 1         '1138 点5	传感器曲线值64%（压力）+1000kpa
        InitValue_Config_1106(itm) = 1000 : itm += 1        '1139 点6	传感器曲线值100%（压力）+2000kpa
        InitValue_Config_1106(itm) = 1000 : itm += 1        '1140 备用

        ' Slots 80 to 87, running from 0 to 2000. They reuse the labels 1133 to 1139 already seen
        ' on slots 72 to 78 above, but the values differ, so a label alone does not identify the
        ' slot.
        InitValue_Config_1106(itm) = 0 : itm += 1           '1133 点0	传感器曲线值4% （压力）+0kpa           \(以硬铜线接地阻值为 0 ohm)
        InitValue_Config_1106(itm) = 200 : itm += 1         '1134 点1	传感器曲线值8% （压力）+200kpa       \(以 36Ohm 电阻接地，故障报警值)
        InitValue_Config_1106(itm) = 400 : itm += 1         '1135 点2	传感器曲线值16%（压力）+300kpa       \(以 80 Ohm电阻接地，报警值)
        InitValue_Config_1106(itm) = 800 : itm += 1         '1136 点3	传感器曲线值40%（压力）+420kpa       \(满阻值，或者无传感器)
        InitValue_Config_1106(itm) = 1000 : itm += 1        '1137 点4	传感器曲线值48%（压力）+600kpa
        InitValue_Config_1106(itm) = 1200 : itm += 1        '1138 点5	传感器曲线值64%（压力）+1000kpa
        InitValue_Config_1106(itm) = 1600 : itm += 1        '1139 点6	传感器曲线值100%（压力）+2000kpa
        InitValue_Config_1106(itm) = 2000 : itm += 1        '1131 备用


        ' Slots 88 to 111 close the block. Slots 88 to 95 rise from 0 to 100, slots 96 to 103 rise
        ' from 130 to 2200, and slots 104 to 111 fall from 120 to 40.
        InitValue_Config_1106(itm) = 0 : itm += 1           '点8	   传感器曲线值100%（压力）+800kpa（硬铜线短路）	\此项目排放为纯电阻传感器曲线
        InitValue_Config_1106(itm) = 10 : itm += 1          '1116 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 20 : itm += 1          '1117 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 40 : itm += 1          '1118 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 50 : itm += 1          '1119 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 60 : itm += 1          '1120 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 80 : itm += 1          '1121 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 100 : itm += 1         '1122 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 130 : itm += 1         '1108 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 180 : itm += 1         '1109 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 230 : itm += 1         '1110 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 320 : itm += 1         '1111 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 410 : itm += 1         '1112 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 610 : itm += 1         '1113 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 1020 : itm += 1        '1114 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 2200 : itm += 1        '1115 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 120 : itm += 1         '1124 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 110 : itm += 1         '1125 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 100 : itm += 1         '1126 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 90 : itm += 1          '1127 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 80 : itm += 1          '1128 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 70 : itm += 1          '1129 简单温度传感器覆盖范围
        InitValue_Config_1106(itm) = 60 : itm += 1          '1130 简单温度传感器覆盖范围
        ' Writes slot 111, the upper bound, leaving itm at 112, which equals
        ' InitValue_Config_1106.Length. One more statement in this block would throw
        ' IndexOutOfRangeException.
        InitValue_Config_1106(itm) = 40 : itm += 1          '1131 简单温度传感器覆盖范围

        '-----------------------config From 2000 to 2076-------------------
        itm = 0
        ' itm was reset to 0 on the line before. Without that reset, this block would start
        ' writing at slot 112 and throw at once, because InitValue_Config_2000 has only 77 slots.
        InitValue_Config_2000(itm) = 0 : itm += 1           '2000 三段过电流保护极数 [2x400, 4x400, 3x400]
        InitValue_Config_2000(itm) = 0 : itm += 1           '2001 三段过电流保护极数 [2x400, 4x400, 3x400]
        ' Position, not label, sets the slot: this is slot 2, though it carries 2001 like the line
        ' above. The labels then fall further behind at each unlabeled statement: label 2011 is
        ' slot 13, 2017 is slot 20, 2060 is slot 64 and 2072 is the last slot, 76.
        InitValue_Config_2000(itm) = 0 : itm += 1           '2001 三段过电流保护极数 [2x400, 4x400, 3x400]
        InitValue_Config_2000(itm) = 50 : itm += 1          '2002 三段过电流保护 二次额定电流
        InitValue_Config_2000(itm) = 55 : itm += 1          '2003 三段过电流保护 实测电流Ia
        InitValue_Config_2000(itm) = 60 : itm += 1          '2004 三段过电流保护 实测电流Ib
        InitValue_Config_2000(itm) = 0 : itm += 1           '2005 三段过电流保护 实测电流Ic
        InitValue_Config_2000(itm) = 0 : itm += 1           '2006 三段过电流保护过电流动作值
        InitValue_Config_2000(itm) = 0 : itm += 1           '2007
        InitValue_Config_2000(itm) = 1 : itm += 1           '2008 过载保护  动作状态
        InitValue_Config_2000(itm) = 0 : itm += 1           '2009 短路保护  动作状态
        InitValue_Config_2000(itm) = 0 : itm += 1           '2010 三段过电流动作状态
        ' Unlabeled slot 12. It still takes a position, so removing it would move every later
        ' value in this block down one slot.
        InitValue_Config_2000(itm) = 0 : itm += 1
        InitValue_Config_2000(itm) = 30 : itm += 1          '2011 三段过电流动作状态
        InitValue_Config_2000(itm) = 0 : itm += 1           '2012 接地保护动作状态
        InitValue_Config_2000(itm) = 0 : itm += 1           '2013 电压差保护动作状态
        InitValue_Config_2000(itm) = 1 : itm += 1           '2014 频率差保护动作状态
        InitValue_Config_2000(itm) = 0 : itm += 1           '2015 相位差保护动作状态
        InitValue_Config_2000(itm) = 0 : itm += 1           '2016 逆功率保护动作标志
        InitValue_Config_2000(itm) = 0 : itm += 1
        InitValue_Config_2000(itm) = 30 : itm += 1          '2017 逆功率保护动作过程值
        InitValue_Config_2000(itm) = 0 : itm += 1           '2018
        InitValue_Config_2000(itm) = 16 : itm += 1          '2019
        InitValue_Config_2000(itm) = 3 : itm += 1           '2020
        InitValue_Config_2000(itm) = 18 : itm += 1          '2021
        InitValue_Config_2000(itm) = 0 : itm += 1           '2022 预留
        InitValue_Config_2000(itm) = 0 : itm += 1           '2023 电力备用同步状态指示
        InitValue_Config_2000(itm) = 10 : itm += 1          '2024 电力备用同步状态指示
        InitValue_Config_2000(itm) = 1 : itm += 1           '2025 电力备用同步状态指示
        InitValue_Config_2000(itm) = 304 : itm += 1         '2026 发电机组生产商
        InitValue_Config_2000(itm) = 290 : itm += 1         '2027 发电机组型号
        InitValue_Config_2000(itm) = 5 : itm += 1           '2028 操作人权限
        InitValue_Config_2000(itm) = 0 : itm += 1           '2029
        InitValue_Config_2000(itm) = 1000 : itm += 1        '2030 备用频率的实测
        InitValue_Config_2000(itm) = 0 : itm += 1           '2031 备用电压Ua的实测
        InitValue_Config_2000(itm) = 0 : itm += 1           '2032 备用电压Ua的实测
        InitValue_Config_2000(itm) = 0 : itm += 1           '2033 备用电压Ua的实测
        InitValue_Config_2000(itm) = 0 : itm += 1           '2034
        InitValue_Config_2000(itm) = 420 : itm += 1         '2035 母线频率的实测
        InitValue_Config_2000(itm) = 430 : itm += 1         '2036 母线电压的实测
        InitValue_Config_2000(itm) = 0 : itm += 1           '2037
        InitValue_Config_2000(itm) = 20 : itm += 1          '2038
        InitValue_Config_2000(itm) = 0 : itm += 1           '2039 负载频率的实测
        InitValue_Config_2000(itm) = 7 : itm += 1           '2040 负载电压的实测
        InitValue_Config_2000(itm) = 0 : itm += 1           '2041
        InitValue_Config_2000(itm) = 465 : itm += 1         '2042 高水温报警
        InitValue_Config_2000(itm) = 5 : itm += 1           '2043 低水温报警
        InitValue_Config_2000(itm) = 537 : itm += 1         '2044 极低油压
        InitValue_Config_2000(itm) = 5 : itm += 1           '2045 极低油压
        InitValue_Config_2000(itm) = 0 : itm += 1           '2046 保留
        InitValue_Config_2000(itm) = 0 : itm += 1           '2047 保留
        InitValue_Config_2000(itm) = 0 : itm += 1           '2048 保留
        InitValue_Config_2000(itm) = 0 : itm += 1           '2049 保留
        InitValue_Config_2000(itm) = 0 : itm += 1           '2050 保留
        InitValue_Config_2000(itm) = 90 : itm += 1          '2051 三段保护总延时
        InitValue_Config_2000(itm) = 80 : itm += 1          '2052 总短路切换到单独报警的延时
        InitValue_Config_2000(itm) = 0 : itm += 1           '2053 低功率总开关
        InitValue_Config_2000(itm) = 0 : itm += 1           '2054 低功率倒计时报警后保护动作
        InitValue_Config_2000(itm) = 0 : itm += 1           '2055 辅机警告
        InitValue_Config_2000(itm) = 0 : itm += 1           '2056 频率超过上限并且持续一秒产生一个过速
        InitValue_Config_2000(itm) = 0 : itm += 1           '2057 频率低于下限并且持续一秒产生一个低速
        InitValue_Config_2000(itm) = 0 : itm += 1           '2058
        InitValue_Config_2000(itm) = 0 : itm += 1           '2059 备机均衡功率状态
        InitValue_Config_2000(itm) = 0 : itm += 1
        InitValue_Config_2000(itm) = 253 : itm += 1         '2060 A机行距移位同向
        InitValue_Config_2000(itm) = 248 : itm += 1         '2061 A机行距移位同向
        InitValue_Config_2000(itm) = 193 : itm += 1         '2062 B机行距移位同向
        InitValue_Config_2000(itm) = 198 : itm += 1         '2063 B机行距移位同向
        InitValue_Config_2000(itm) = 550 : itm += 1         '2064 刘体排气温度
        InitValue_Config_2000(itm) = 540 : itm += 1         '2065 刘体排气温度
        InitValue_Config_2000(itm) = 0 : itm += 1           '2066
        InitValue_Config_2000(itm) = 0 : itm += 1           '2067 备机类型
        InitValue_Config_2000(itm) = 0 : itm += 1           '2068
        InitValue_Config_2000(itm) = 720 : itm += 1         '2069 压力故障告警
        InitValue_Config_2000(itm) = 720 : itm += 1         '2070 压力故障停机
        InitValue_Config_2000(itm) = 60 : itm += 1          '2071 三相短路动作延时
        ' Slot 76, the declared upper bound, ends the block with itm at 77, equal to Length.
        InitValue_Config_2000(itm) = 1 : itm += 1           '2072 三相短路动作延时
        '-----------------------config From 2200 to 2204-------------------
        itm = 0
        ' itm was reset to 0 again on the line before. The three statements fill slots 0 to 2, and
        ' the last label, 2202, matches slot 2.
        InitValue_Config_Display_2200(itm) = 1 : itm += 1   '2200 柴机组转速显示
        InitValue_Config_Display_2200(itm) = 1 : itm += 1   '2201 柴油机机油压力显示
        InitValue_Config_Display_2200(itm) = 1 : itm += 1   '2202
        '-----------------------config From 2500 to 2523-------------------
        itm = 0
        ' Labels here equal 2500 plus the slot throughout, from 2500 at slot 0 to 2523 at slot 23.
        ' A register in this range can therefore be found by subtracting 2500 from its label.
        InitValue_Config_IP_2500(itm) = 0 : itm += 1        '2500 保留
        InitValue_Config_IP_2500(itm) = 0 : itm += 1        '2501 以太网本机IP地址
        InitValue_Config_IP_2500(itm) = 192 : itm += 1      '2502 以太网本机IP地址
        InitValue_Config_IP_2500(itm) = 168 : itm += 1      '2503 以太网本机IP地址
        InitValue_Config_IP_2500(itm) = 0 : itm += 1        '2504 以太网本机IP地址
        InitValue_Config_IP_2500(itm) = 100 : itm += 1      '2505 以太网本机IP地址
        InitValue_Config_IP_2500(itm) = 232 : itm += 1      '2506 以太网本机子网掩码
        InitValue_Config_IP_2500(itm) = 164 : itm += 1      '2507 以太网本机子网掩码
        InitValue_Config_IP_2500(itm) = 193 : itm += 1      '2508 以太网本机子网掩码
        InitValue_Config_IP_2500(itm) = 0 : itm += 1        '2509 以太网本机子网掩码
        InitValue_Config_IP_2500(itm) = 190 : itm += 1      '2510 以太网网关
        InitValue_Config_IP_2500(itm) = 249 : itm += 1      '2511 以太网网关
        InitValue_Config_IP_2500(itm) = 255 : itm += 1      '2512 以太网网关
        InitValue_Config_IP_2500(itm) = 255 : itm += 1      '2513 以太网网关
        InitValue_Config_IP_2500(itm) = 255 : itm += 1      '2514 以太网网关
        InitValue_Config_IP_2500(itm) = 0 : itm += 1        '2515 远程IP
        InitValue_Config_IP_2500(itm) = 192 : itm += 1      '2516 远程IP
        InitValue_Config_IP_2500(itm) = 168 : itm += 1      '2517 远程IP
        InitValue_Config_IP_2500(itm) = 0 : itm += 1        '2518 远程IP
        InitValue_Config_IP_2500(itm) = 2 : itm += 1        '2519 远程IP
        InitValue_Config_IP_2500(itm) = 211 : itm += 1      '2520 远程端口
        InitValue_Config_IP_2500(itm) = 138 : itm += 1      '2521 远程端口
        InitValue_Config_IP_2500(itm) = 24 : itm += 1       '2522 远程端口
        InitValue_Config_IP_2500(itm) = 66 : itm += 1       '2523 远程端口

        '-----------------------config From 2600 to 0617-------------------
        itm = 0
        ' All 18 slots, labeled 2600 plus the slot, are written as 0. On a first call these writes
        ' change nothing, since UInt16 elements start at 0. On a later call they wipe any values
        ' stored into this shared table in between.
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2600 开入1（远程手动）
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2601 开入2（远程程控1）
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2602 开入2（远程程控1）
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2603 开入2（远程程控1）
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2604 开入检测使能
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2605 开入检测使能
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2606 开入检测使能
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2607
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2608 远程手动输入点
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2609 远程手动输入点
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2610
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2611
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2612
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2613
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2614
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2615
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2616
        InitValue_Config_UserInput_2600(itm) = 0 : itm += 1 '2617

        '-----------------------config From 2700 to 2802-------------------
        itm = 0
        ' Labels equal 2700 plus the slot from slot 0 to slot 74 (label 2773). Among those first
        ' 75 slots, only slot 0 is nonzero.
        InitValue_Config_UserOutput_2700(itm) = 2 : itm += 1    '2700 输出1A组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2701 输出1B组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2702 输出2A组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2703 输出2B组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2704 输出3A组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2705 输出3B组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2706 输出4A组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2707 输出4B组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2708 输出5A组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2709 输出5B组选择
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2710 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2711 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2712 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2713 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2714 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2715 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2716 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2717 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2718 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2719 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2720 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2721 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2722 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2723 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2724 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2725 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2726 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2727 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2728 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2729 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2730 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2731 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2732 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2733 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2734 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2735 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2736 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2737 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2738 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2739 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2740 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2741 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2742 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2743 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2744 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2745 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2746 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2747 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2748 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2749 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2750 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2751 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2752 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2753 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2754 保留

        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2755 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2756 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2757 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2758 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2759 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2760 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2761 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2762 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2763 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2764 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2765 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2766 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2767 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2768 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2769 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2770 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2771 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2772 保留
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1    '2773 保留
        ' Unlabeled slot 75. After it, each label is one less than 2700 plus the slot: 2774 is
        ' slot 76, and 2800 is slot 101, the last.
        InitValue_Config_UserOutput_2700(itm) = 0 : itm += 1
        InitValue_Config_UserOutput_2700(itm) = 1 : itm += 1    '2774 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2775 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 40 : itm += 1   '2776 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 200 : itm += 1  '2777 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 100 : itm += 1  '2778 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2779 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 2 : itm += 1    '2780 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 1 : itm += 1    '2781 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 70 : itm += 1   '2782 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 120 : itm += 1  '2783 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 20 : itm += 1   '2784 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2785 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2786 输出口1延时
        ' 62536 fits in UInt16, whose maximum is 65535. Slots 84 to 91 and slots 94 to 101 hold
        ' the same eight values, this one being slot 88, so keeping them identical takes edits in
        ' both places.
        InitValue_Config_UserOutput_2700(itm) = 62536 : itm += 1 '2787 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 3000 : itm += 1 '2788 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 62536 : itm += 1 '2789 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2790 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 2 : itm += 1    '2791 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 75 : itm += 1   '2792 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 120 : itm += 1  '2793 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 20 : itm += 1   '2794 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2795 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2796 输出口1延时
        InitValue_Config_UserOutput_2700(itm) = 62536 : itm += 1 '2797 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 3000 : itm += 1 '2798 输出口1关闭延时
        InitValue_Config_UserOutput_2700(itm) = 62536 : itm += 1 '2799 输出口1关闭延时
        ' Slot 101, the upper bound, so itm ends at 102, equal to Length.
        InitValue_Config_UserOutput_2700(itm) = 10 : itm += 1   '2800 输出口1关闭延时
        '-----------------------config From 2800 to 2876-------------------
        itm = 0
        ' All 137 statements carry the same label, so only the number of statements above a line
        ' tells which slot it writes; this first one is slot 0.
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 9 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        ' The block is a 19-slot pattern. The 90 written here at slot 6 recurs at slots 25, 44,
        ' 63, 82, 101 and 120, and most neighbouring values repeat with it. A value meant to
        ' change in every repetition must be edited at each of those seven positions.
        InitValue_Config_SensorAlarm_2800(itm) = 90 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 25 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 40 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 45 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        ' Slot 19 holds 2, while the matching slots 38, 57, 76, 95 and 114 hold 3, 4, 5, 6 and 7.
        ' This is one of the places where the repetitions differ, so copying one run over another
        ' would lose it.
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 9 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 0 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 0 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 90 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 25 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 40 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 45 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 9 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 90 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 25 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 40 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 45 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 4 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 4 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 0 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 0 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 90 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 25 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 40 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 45 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 90 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 25 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 40 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 45 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 6 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 6 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 0 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 90 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 25 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 40 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 45 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 7 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 7 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 0 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 90 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 25 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 5 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 3 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 1 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 40 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 45 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 2 : itm += 1   '辅助传感器1
        ' Slots 133 to 136 follow the seventh repetition, which ends at slot 132. The last of
        ' these statements writes the upper bound, 136, so itm ends at 137, equal to Length.
        InitValue_Config_SensorAlarm_2800(itm) = 0 : itm += 1   '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 80 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 75 : itm += 1  '辅助传感器1
        InitValue_Config_SensorAlarm_2800(itm) = 60 : itm += 1  '辅助传感器1
        '------------------------Config3000 1 to 20-----------------------
        itm = 0
        ' These 16-bit words are stored exactly as written; the code fixes only their positions.
        ' Slots 0 to 30 hold the words listed here, and slots 31 to 59 are all 0.
        InitValue_Config_3000(itm) = 5402 : itm += 1
        InitValue_Config_3000(itm) = 19549 : itm += 1
        InitValue_Config_3000(itm) = 37498 : itm += 1
        InitValue_Config_3000(itm) = 33406 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 2048 : itm += 1
        InitValue_Config_3000(itm) = 512 : itm += 1
        InitValue_Config_3000(itm) = 5888 : itm += 1
        InitValue_Config_3000(itm) = 6912 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 16384 : itm += 1
        InitValue_Config_3000(itm) = 19968 : itm += 1
        InitValue_Config_3000(itm) = 23393 : itm += 1
        InitValue_Config_3000(itm) = 26467 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 30720 : itm += 1
        InitValue_Config_3000(itm) = 37269 : itm += 1
        InitValue_Config_3000(itm) = 32768 : itm += 1
        InitValue_Config_3000(itm) = 34816 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 31744 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 53504 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 38912 : itm += 1
        InitValue_Config_3000(itm) = 39680 : itm += 1
        InitValue_Config_3000(itm) = 28160 : itm += 1
        InitValue_Config_3000(itm) = 29696 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 65280 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1

        ' Slot 50, continuing the run of zeros. The blank line above does not affect numbering,
        ' since only statements advance itm.
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        ' Slot 60 starts a second copy: slots 60 to 90 repeat slots 0 to 30 value for value. The
        ' two copies stay equal only if both are edited.
        InitValue_Config_3000(itm) = 5402 : itm += 1
        InitValue_Config_3000(itm) = 19549 : itm += 1
        InitValue_Config_3000(itm) = 37498 : itm += 1
        InitValue_Config_3000(itm) = 33406 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 2048 : itm += 1
        InitValue_Config_3000(itm) = 512 : itm += 1
        InitValue_Config_3000(itm) = 5888 : itm += 1
        InitValue_Config_3000(itm) = 6912 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 16384 : itm += 1
        InitValue_Config_3000(itm) = 19968 : itm += 1
        InitValue_Config_3000(itm) = 23393 : itm += 1
        InitValue_Config_3000(itm) = 26467 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 30720 : itm += 1
        InitValue_Config_3000(itm) = 37269 : itm += 1
        InitValue_Config_3000(itm) = 32768 : itm += 1
        InitValue_Config_3000(itm) = 34816 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 31744 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 53504 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 38912 : itm += 1
        InitValue_Config_3000(itm) = 39680 : itm += 1
        InitValue_Config_3000(itm) = 28160 : itm += 1
        InitValue_Config_3000(itm) = 29696 : itm += 1
        InitValue_Config_3000(itm) = 256 : itm += 1
        InitValue_Config_3000(itm) = 65280 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        InitValue_Config_3000(itm) = 0 : itm += 1
        ' Slot 120, the upper bound. Slots 91 to 120 are 0, and itm finishes at 121, equal to
        ' Length.
        InitValue_Config_3000(itm) = 0 : itm += 1 '120
        '------------------------Config 4000 to 4063-----------------------
        With Config_String
            ' Clears thirteen text fields of Config_String. These are separate members and are not
            ' stored in InitValue_Config_Strings_4000, which is filled only by the loop below.
            .开关量输入口1显示字符串 = ""
            .开关量输入口2显示字符串 = ""
            .开关量输入口3显示字符串 = ""
            .开关量输入口4显示字符串 = ""
            .开关量输入口5显示字符串 = ""
            .开关量输入口6显示字符串 = ""
            .可编程传感器1字符串 = ""
            .可编程传感器2字符串 = ""
            .可编程传感器3字符串 = ""
            .可编程传感器4字符串 = ""
            .可编程传感器5字符串 = ""
            .可编程传感器6字符串 = ""
            .可编程传感器7字符串 = ""
        End With
        With Monitor_String
            ' Monitor_String has the same thirteen fields cleared, so both records hold matching
            ' empty text after each call.
            .开关量输入口1显示字符串 = ""
            .开关量输入口2显示字符串 = ""
            .开关量输入口3显示字符串 = ""
            .开关量输入口4显示字符串 = ""
            .开关量输入口5显示字符串 = ""
            .开关量输入口6显示字符串 = ""
            .可编程传感器1字符串 = ""
            .可编程传感器2字符串 = ""
            .可编程传感器3字符串 = ""
            .可编程传感器4字符串 = ""
            .可编程传感器5字符串 = ""
            .可编程传感器6字符串 = ""
            .可编程传感器7字符串 = ""
        End With

        ' itm is reset and then used as the loop's starting index, so the fill begins at slot 0.
        itm = 0
        ' Length - 1 is 129 here, the declared upper bound, so every slot from 0 to 129 receives
        ' &H2020. The loop follows any change to the declaration automatically.
        For i = itm To InitValue_Config_Strings_4000.Length - 1
            InitValue_Config_Strings_4000(i) = &H2020
        Next

        ' Each BigConfig gets its table, an address constant, the table's element count and a
        ' label; for this one the count is 81. These constructions sit after all the fills so that
        ' each receives a table already holding its values.
        BigConfig_1000 = New BigConfig(InitValue_Config_1000, Addr_Config_1000, InitValue_Config_1000.Length, "Config_1000")
        BigConfig_1106 = New BigConfig(InitValue_Config_1106, Addr_Config_1106, InitValue_Config_1106.Length, "Config_1106")
        BigConfig_2000 = New BigConfig(InitValue_Config_2000, Addr_Config_2000, InitValue_Config_2000.Length, "Config_2000")
        BigConfig_Display_2200 = New BigConfig(InitValue_Config_Display_2200, Addr_Config_Display_2200, InitValue_Config_Display_2200.Length, "Config_Display_2200")
        BigConfig_IP_2500 = New BigConfig(InitValue_Config_IP_2500, Addr_Config_IP_2500, InitValue_Config_IP_2500.Length, "Config_IP_2500")
        BigConfig_UserInput_2600 = New BigConfig(InitValue_Config_UserInput_2600, Addr_Config_UserInput_2600, InitValue_Config_UserInput_2600.Length, "Config_UserInput_2600")
        ' The object for the 2700 table is stored in BigConfig_UserOutput_2650 and paired with
        ' Addr_Config_UserOutput_2650, while its label reads Config_UserOutput_2700. When tracing
        ' this block, search for both numbers.
        BigConfig_UserOutput_2650 = New BigConfig(InitValue_Config_UserOutput_2700, Addr_Config_UserOutput_2650, InitValue_Config_UserOutput_2700.Length, "Config_UserOutput_2700")
        BigConfig_SensorAlarm_2800 = New BigConfig(InitValue_Config_SensorAlarm_2800, Addr_Config_SensorAlarm_2800, InitValue_Config_SensorAlarm_2800.Length, "Config_SensorAlarm_2800")
        ' Pairs the 130-slot table filled by the loop above with Addr_Cofig_Strings_4000; the
        ' count passed is 130.
        BigConfig_Strings_4000 = New BigConfig(InitValue_Config_Strings_4000, Addr_Cofig_Strings_4000, InitValue_Config_Strings_4000.Length, "Config_Strings_4000")

    End Sub
End Module
