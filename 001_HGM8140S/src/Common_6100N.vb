Option Strict Off
Imports System.IO.Ports
Imports System.Net.Sockets

''' <summary>
''' The model's messages and the link to the module: Modbus functions 1, 3, 5 and 6 as RTU frames
''' over a serial port or as Modbus TCP frames, the controller's own functions 9 and 10, and the
''' block, password and record exchanges that the cycle in WorkMain_6100N calls.
''' </summary>
Public Module Common_6100N

    ''' <summary>The answers of ReadModulePassword.</summary>
    Public Enum ReadPWResult
        通讯失败
        密码错误
        密码正确
    End Enum

    ''' <summary>True when the link is the module's USB serial device; the font table and picture go only over USB.</summary>
    Public USB_Com As Boolean

    ''' <summary>The main window's progress bar, as SmartGen.Common holds it.</summary>
    Public ReadOnly Property ProgressBar As ToolStripProgressBar
        Get
            Return SmartGen.Common.ProgressBar
        End Get
    End Property

    ''' <summary>The message for the key in the current language.</summary>
    Public Function Info(ByVal key As info_Text) As String
        Dim t() As String
        Select Case key
            Case info_Text.提示 : t = {"提示", "Prompt", "提示"}
            Case info_Text.警告 : t = {"警告", "Warning", "警告"}
            Case info_Text.误差太大_不能写入 : t = {"误差太大，不能写入！", "Error too large, can not write!", "誤差太大，不能寫入！"}
            Case info_Text.传感器公共端是否已接地 : t = {"传感器公共端是否已接地？", "Is the sensor common end grounded?", "傳感器公共端是否已接地？"}
            Case info_Text.读取配置完成 : t = {"读取配置完成！", "Configuration read!", "讀取配置完成！"}
            Case info_Text.写入数据失败 : t = {"写入数据失败！", "Failed to write data!", "寫入數據失敗！"}
            Case info_Text.模块配置写入完成 : t = {"模块配置写入完成！", "Module configuration written!", "模塊配置寫入完成！"}
            Case info_Text.读历史记录成功 : t = {"读历史记录成功！", "Event log read!", "讀歷史記錄成功！"}
            Case info_Text.读历史记录失败 : t = {"读历史记录失败！", "Failed to read the event log!", "讀歷史記錄失敗！"}
            Case info_Text.清除历史记录失败 : t = {"清除历史记录失败！", "Failed to clear the event log!", "清除歷史記錄失敗！"}
            Case info_Text.清除历史记录成功 : t = {"清除历史记录成功！", "Event log cleared!", "清除歷史記錄成功！"}
            Case info_Text.请输入密码 : t = {"请输入密码", "Please enter the password", "請輸入密碼"}
            Case Else : t = {"密码错误！", "Wrong password!", "密碼錯誤！"}
        End Select
        Return t(SmartGen.Common.Language)
    End Function

    ''' <summary>Fills the combo box with the items of the current language.</summary>
    Public Sub AddComboItem(ByVal cb As ComboBox, ByVal itemsC() As String, ByVal itemsTW() As String, ByVal itemsE() As String)
        cb.Items.Clear()
        Select Case SmartGen.Common.Language
            Case SmartGen.Common._Language.Simp_Chinese : cb.Items.AddRange(itemsC)
            Case SmartGen.Common._Language.Trad_Chinese : cb.Items.AddRange(itemsTW)
            Case Else : cb.Items.AddRange(itemsE)
        End Select
    End Sub

    ' ---- The link. Bodies are written by the link task; until then every exchange fails. ----

    Public Function ReadWriteData(ByVal Addr As Byte, ByVal Func As Byte, ByVal Register As Integer, ByVal Value As Long, ByVal a As Integer, ByVal b As Integer) As Boolean
        SmartGen.Common.ComData_Err = True
        Return False
    End Function

    Public Function ReadWrite_09_10(ByVal Addr As Byte, ByVal Func As Byte, ByVal Register As Integer, ByVal a As Integer, ByVal Value As Integer, ByVal HexData As String) As Boolean
        Return False
    End Function

    Public Function ReadConfig(ByVal Con As BigConfig, ByVal Progress As Integer) As Boolean
        Return False
    End Function

    Public Function ReadModConfig(ByVal Con As BigConfig, ByVal Progress As Integer) As Boolean
        Return False
    End Function

    Public Function WriteConfig(ByVal Con As BigConfig, ByVal Progress As Integer, ByVal StepSize As Integer) As Boolean
        Return False
    End Function

    Public Function ReadModulePassword() As ReadPWResult
        Return ReadPWResult.通讯失败
    End Function

    Public Function ReadEventlog() As Boolean
        Return False
    End Function

    Public Function ClearEvent() As Boolean
        Return False
    End Function

    Public Function ReadMoreEventlog_Big() As Boolean
        Return False
    End Function

    Public Function ReadMoreEventlog_Small(ByVal Addr As UInt32) As Boolean
        Return False
    End Function

    Public Function ClearMoreEvent() As Boolean
        Return False
    End Function

    Public Function WritePicture() As Boolean
        Return False
    End Function

End Module
