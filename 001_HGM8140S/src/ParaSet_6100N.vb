''' <summary>The model's message keys and the instrument names offered on the valve page.</summary>
Public Module ParaSet_6100N

    ''' <summary>Keys of the messages that Common_6100N.Info gives in the current language.</summary>
    Public Enum info_Text
        提示
        警告
        误差太大_不能写入
        传感器公共端是否已接地
        读取配置完成
        写入数据失败
        模块配置写入完成
        读历史记录成功
        读历史记录失败
        清除历史记录失败
        清除历史记录成功
        请输入密码
        密码错误
    End Enum

    ''' <summary>The feedback sources a valve can follow: none, or one of the seven flexible sensors.</summary>
    Public Str_Instrument_C() As String = {"无", "可编程传感器1", "可编程传感器2", "可编程传感器3", "可编程传感器4", "可编程传感器5", "可编程传感器6", "可编程传感器7"}
    Public Str_Instrument_TW() As String = {"無", "可編程傳感器1", "可編程傳感器2", "可編程傳感器3", "可編程傳感器4", "可編程傳感器5", "可編程傳感器6", "可編程傳感器7"}
    Public Str_Instrument_E() As String = {"None", "Flexible Sensor 1", "Flexible Sensor 2", "Flexible Sensor 3", "Flexible Sensor 4", "Flexible Sensor 5", "Flexible Sensor 6", "Flexible Sensor 7"}

End Module
