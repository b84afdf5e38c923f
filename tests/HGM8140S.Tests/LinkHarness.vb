Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Runs the controller stand-in (stubs/Controller) on free loopback ports, gives the model a fresh
''' start, and joins the library's link to the stand-in over TCP/IP or over a serial port that
''' socat joins to the stand-in's RTU port.
''' </summary>
Public Class LinkHarness
    Implements IDisposable

    Public ReadOnly Model As HGM6100N
    Private ReadOnly Port As Integer
    Private ReadOnly RtuPort As Integer
    Private ReadOnly Proc As Process
    Private Socat As Process
    Private TtyDir As String

    Public Sub New(Optional ByVal startController As Boolean = True)
        Model = Fresh()
        If Not startController Then Return
        Dim tcpProbe As New TcpListener(IPAddress.Loopback, 0), rtuProbe As New TcpListener(IPAddress.Loopback, 0)
        tcpProbe.Start() : rtuProbe.Start()
        Port = CType(tcpProbe.LocalEndpoint, IPEndPoint).Port : RtuPort = CType(rtuProbe.LocalEndpoint, IPEndPoint).Port
        tcpProbe.Stop() : rtuProbe.Stop()
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(LinkHarness).Assembly.Location), "Controller.exe")
        Proc = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & Port & " " & RtuPort) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Proc.StandardOutput.ReadLine() ' listening
    End Sub

    ''' <summary>The model as the program builds it, with no command pending and a plain page open.</summary>
    Public Shared Function Fresh() As HGM6100N
        SmartGen.Common.ComCmd = New SmartGen.Common._ComCmd()
        Dim m As New HGM6100N("CHP150")
        WorkNum = 0 : ReadModdataCount = 0 : ModPassword = 0 : IFWriteContrPassword = False
        StrWord = Nothing : OtherWord = Nothing : ZK_Num_HZ = 0
        SmartGen.Common.ProgressBar = New ToolStripProgressBar()
        SmartGen.Common.fr = New Form()
        Return m
    End Function

    Public Sub UseTcp()
        SmartGen.Common.ComStyle = SmartGen.Common._ComType.TCPIP
        Common_6100N.USB_Com = False
        SmartGen.Common.TcpLink = New TcpClient("127.0.0.1", Port)
    End Sub

    ''' <summary>
    ''' Opens a pseudo serial port as the USB link. socat joins it to the stand-in's RTU port, or,
    ''' with pair, to a second pseudo port whose path is returned for the test to answer on.
    ''' </summary>
    Public Function UseSerial(Optional ByVal pair As Boolean = False) As String
        TtyDir = Path.Combine(Path.GetTempPath(), "link" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(TtyDir)
        Dim tty As String = Path.Combine(TtyDir, "ttyS9"), peer As String = Path.Combine(TtyDir, "peer")
        Dim other As String = If(pair, "pty,link=" & peer & ",raw,echo=0", "tcp:127.0.0.1:" & RtuPort)
        Socat = Process.Start(New ProcessStartInfo("socat", "pty,link=" & tty & ",raw,echo=0 " & other) With {.UseShellExecute = False})
        Dim until As Date = Now.AddSeconds(5)
        While Not (File.Exists(tty) AndAlso (Not pair OrElse File.Exists(peer))) AndAlso Now < until
            Threading.Thread.Sleep(20)
        End While
        SmartGen.Common.COM = OpenPty(tty)
        SmartGen.Common.ComStyle = SmartGen.Common._ComType.USB
        Common_6100N.USB_Com = True
        Return peer
    End Function

    ''' <summary>
    ''' Mono's SerialPort.Open sets the DTR line, which a pseudo port lacks (ENOTTY). This opens the
    ''' port as Open does, through Mono's own serial stream, without that one step.
    ''' </summary>
    Public Shared Function OpenPty(ByVal tty As String) As IO.Ports.SerialPort
        Dim port As New IO.Ports.SerialPort(tty, 9600)
        Dim t As Type = GetType(IO.Ports.SerialPort).Assembly.GetType("System.IO.Ports.SerialPortStream")
        Dim inst = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim stat = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        Dim s As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(t)
        Dim fd As Object = t.GetMethod("open_serial", stat).Invoke(Nothing, {tty})
        t.GetMethod("set_attributes", stat).Invoke(Nothing, {fd, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One, IO.Ports.Handshake.None})
        t.GetField("fd", inst).SetValue(s, fd)
        t.GetField("read_timeout", inst).SetValue(s, -1)
        t.GetField("write_timeout", inst).SetValue(s, -1)
        GetType(IO.Ports.SerialPort).GetField("stream", inst).SetValue(port, s)
        GetType(IO.Ports.SerialPort).GetField("is_open", inst).SetValue(port, True)
        Return port
    End Function

    ''' <summary>Runs the cycle as the program's timer does until done() holds; False after max passes.</summary>
    Public Function Cycle(ByVal done As Func(Of Boolean), Optional ByVal max As Integer = 60) As Boolean
        For i As Integer = 1 To max
            Model.Main_Cycle()
            If done() Then Return True
        Next
        Return False
    End Function

    ''' <summary>Reads one of the module's registers back through the link.</summary>
    Public Shared Function Register(ByVal address As Integer) As UShort
        Assert.True(Common_6100N.ReadWriteData(SmartGen.Common.ModAddr, 3, address, 1, 0, -1))
        Return InData(0)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If SmartGen.Common.TcpLink IsNot Nothing Then SmartGen.Common.TcpLink.Close()
        SmartGen.Common.TcpLink = Nothing
        If SmartGen.Common.COM IsNot Nothing Then SmartGen.Common.COM.Close()
        SmartGen.Common.COM = Nothing
        If Socat IsNot Nothing Then Socat.Kill() : Socat.WaitForExit()
        If TtyDir IsNot Nothing Then Directory.Delete(TtyDir, True)
        If Proc IsNot Nothing Then
            Proc.StandardInput.Close() ' the stand-in stops when its input closes
            If Not Proc.WaitForExit(3000) Then Proc.Kill()
        End If
    End Sub
End Class

''' <summary>
''' Answers the modal dialogs the code under test opens on this thread: types Answer into an input
''' box and presses OK, and notes the text of each dialog in Shown.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Shown As New List(Of String)
    Public Answer As String
    Private WithEvents Tmr As New Timer With {.Interval = 20}

    Public Sub New(Optional ByVal answer As String = "")
        Me.Answer = answer
        Tmr.Start()
    End Sub

    Private Sub Tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal Then Continue For
            ' Mono's message box draws its text from a private field; an input box shows a label.
            Dim textField = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If textField IsNot Nothing Then Shown.Add(CStr(textField.GetValue(f)))
            For Each c As Control In f.Controls
                If TypeOf c Is Label Then Shown.Add(c.Text)
                If TypeOf c Is TextBox Then c.Text = Answer
            Next
            f.DialogResult = DialogResult.OK
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tmr.Stop()
        Tmr.Dispose()
    End Sub
End Class
