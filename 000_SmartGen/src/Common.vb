Imports System.IO.Ports
Imports System.Net.Sockets

''' <summary>
''' Base class of every controller model, and the state that the model library, its pages and the
''' main program share: the language, the link to the module, the command flags that the timer's
''' cycle carries out, and the forms and controls the pages report to.
''' </summary>
Public Class Common

    ''' <summary>Codes as the program saves them: 0 simplified Chinese, 1 English, 2 traditional Chinese.</summary>
    Public Enum _Language
        Simp_Chinese = 0
        English = 1
        Trad_Chinese = 2
    End Enum

    Public Enum _AlarmType
        无
        警告
        关机报警
        紧急停车
        传感器故障
    End Enum

    ''' <summary>The kind of link: a serial port, the module's USB serial device, or TCP/IP.</summary>
    Public Enum _ComType
        COM
        USB
        TCPIP
    End Enum

    ''' <summary>Commands for the model's cycle: the pages set them, the cycle carries them out and clears them.</summary>
    Public Structure _ComCmd
        Public ReadUcode As Boolean
        Public RConfig As Boolean
        Public WConfig As Boolean
        Public RLCDDisPlay As Boolean
        Public RModeConfig As Boolean
        Public ReadEventLog As Boolean
        Public ClrEventLog As Boolean
        Public ReadMoreEventLog_Big As Boolean
        Public ReadMoreEventLog_Small As Boolean
        Public ClrMoreEventLog As Boolean
        Public WriteMAC As Boolean
        Public WritePicture As Boolean
        Public ReadMonitorData As Boolean
        Public ReadJZData As Boolean
        Public WriteJZDataArr As Boolean
        Public RData As Integer
        ''' <summary>Coil number plus one; 0 is no command.</summary>
        Public RemoteControl As Integer
        ''' <summary>First register of a calibration write (low 16 bits); 0 is no command.</summary>
        Public WriteJZData As UInt64
    End Structure

    Public Shared Language As _Language = _Language.Simp_Chinese
    Public Shared ContrConfigName As String = ""
    Public ContrMonitorName As String = ""
    Public Shared ComCmd As _ComCmd
    Public Shared AlarmType As _AlarmType

    Public Shared Com_Err As Boolean
    Public Shared Com_Refresh As Boolean
    Public Shared ComData_Err As Boolean = True
    Public Shared ComStyle As _ComType = _ComType.COM
    Public Shared ModAddr As Byte = 1
    ''' <summary>The serial port of a COM or USB link.</summary>
    Public Shared COM As SerialPort
    ''' <summary>The connection of a TCP/IP link.</summary>
    Public Shared TcpLink As TcpClient
    ''' <summary>Set when the module's model code may have changed, so that the next cycle identifies it again.</summary>
    Public Shared ReadContrName As Boolean

    ''' <summary>The page that is open now.</summary>
    Public Shared fr As Form
    Public Shared Frm_MDI As Form
    Public Shared TopLable As Label
    Public Shared ProgressBar As ToolStripProgressBar
    Public Shared FrmSelectCurve As frm_SelectCurve
    Public Shared warnFrm As Form
    Public Shared warnFrmShow As Boolean

    Public Overridable Sub LoadTree(ByRef TV As System.Windows.Forms.TreeView)
    End Sub

    Public Overridable Sub TreeViewEvents(ByVal e As System.Windows.Forms.TreeViewEventArgs)
    End Sub

    Public Overridable Function SaveFile(ByVal FileName As String) As Boolean
        Return False
    End Function

    Public Overridable Function LoadFile(ByVal FileName As String) As Boolean
        Return False
    End Function

    ''' <summary>One step of the link's work; a model runs its own cycle after this.</summary>
    Public Overridable Sub Main_Cycle()
    End Sub

    Public Overridable Function ConvertConfigFile(ByVal Filename As String, ByVal tempStr As String) As Boolean
        Return False
    End Function

End Class
