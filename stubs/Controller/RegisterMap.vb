' Stand-in for the genset controller's Modbus register map (the HGM6100N family module that the
' model library HGM8140S talks to). Every answer is computed from the values stored here.
'
' Map:
'   65536 holding registers (functions 3 and 6), 176 flag coils (functions 1 and 5).
'   Functions 9 and 10 are the controller's own: 9 gives a table a command, 10 writes bytes to it.
'   Table 1 (font glyphs) lies in the holding registers from 60000, table 2 (picture) from 62000:
'   the first register of a table holds the last command of function 9, the following registers
'   the bytes of function 10, two a register, high byte first. Command 0 clears the table and
'   starts writing again from its beginning; later function 10 frames append.
'   A model code written to register 1099 also shows in register 71.
'   Start values come from Controller.txt beside the program ("address value" a line, "C" before
'   the address for a coil; decimal or 0x hex; # starts a comment).
Imports System.IO

Public Class RegisterMap
    Public Const CoilCount As Integer = 176
    Public Const TableStart As Integer = 60000
    Public Const TableSize As Integer = 2000
    Public Const ModelCodeSet As Integer = 1099
    Public Const ModelCode As Integer = 71

    Private ReadOnly Regs(65535) As UShort
    Private ReadOnly Coils(CoilCount - 1) As Boolean
    ' The next byte to write in table 1 and table 2.
    Private ReadOnly TablePos(2) As Integer

    Public Sub Load(ByVal fileName As String)
        For Each raw As String In File.ReadAllLines(fileName)
            Dim line As String = raw.Split("#"c)(0).Trim()
            If line = "" Then Continue For
            Dim parts() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If parts(0).StartsWith("C", StringComparison.OrdinalIgnoreCase) Then
                Coils(ParseNumber(parts(0).Substring(1))) = ParseNumber(parts(1)) <> 0
            Else
                Regs(ParseNumber(parts(0))) = CUShort(ParseNumber(parts(1)))
            End If
        Next
    End Sub

    Private Shared Function ParseNumber(ByVal s As String) As Integer
        If s.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then Return Convert.ToInt32(s.Substring(2), 16)
        Return Integer.Parse(s)
    End Function

    ''' <summary>Carries out one request (function code and data) and gives the answer's PDU.</summary>
    Public Function Process(ByVal pdu() As Byte) As Byte()
        SyncLock Me
            If pdu.Length < 1 Then Return Nothing
            Dim func As Byte = pdu(0)
            If func <> 1 AndAlso func <> 3 AndAlso func <> 5 AndAlso func <> 6 AndAlso func <> 9 AndAlso func <> 10 Then Return Fault(func, 1)
            If pdu.Length < 5 Then Return Fault(func, 3)
            Dim a As Integer = pdu(1) * 256 + pdu(2)
            Dim v As Integer = pdu(3) * 256 + pdu(4)
            Select Case func
                Case 1
                    If v < 1 OrElse v > 2000 Then Return Fault(func, 3)
                    If a + v > CoilCount Then Return Fault(func, 2)
                    Dim r((v + 7) \ 8 + 1) As Byte
                    r(0) = 1 : r(1) = CByte((v + 7) \ 8)
                    For i As Integer = 0 To v - 1
                        If Coils(a + i) Then r(2 + i \ 8) = r(2 + i \ 8) Or CByte(1 << (i Mod 8))
                    Next
                    Return r
                Case 3
                    If v < 1 OrElse v > 125 Then Return Fault(func, 3)
                    If a + v > 65536 Then Return Fault(func, 2)
                    Dim r(2 * v + 1) As Byte
                    r(0) = 3 : r(1) = CByte(2 * v)
                    For i As Integer = 0 To v - 1
                        r(2 + 2 * i) = CByte(Regs(a + i) >> 8)
                        r(3 + 2 * i) = CByte(Regs(a + i) And &HFF)
                    Next
                    Return r
                Case 5
                    If v <> &HFF00 AndAlso v <> 0 Then Return Fault(func, 3)
                    If a >= CoilCount Then Return Fault(func, 2)
                    Coils(a) = (v = &HFF00)
                    Return Echo(pdu, 5)
                Case 6
                    Regs(a) = CUShort(v)
                    ' The model code set by calibration (Adjust 控制器型号) shows among the live readings (Monitor 控制器型号).
                    If a = ModelCodeSet Then Regs(ModelCode) = CUShort(v)
                    Return Echo(pdu, 5)
                Case 9
                    If a < 1 OrElse a > 2 Then Return Fault(func, 2)
                    Dim start As Integer = TableStart + (a - 1) * TableSize
                    Regs(start) = CUShort(v)
                    If v = 0 Then
                        Array.Clear(Regs, start + 1, TableSize - 1)
                        TablePos(a) = 0
                    End If
                    Return Echo(pdu, 5)
                Case Else ' 10: table, byte count, bytes
                    Dim n As Integer = pdu(3)
                    If pdu.Length <> 4 + n Then Return Fault(func, 3)
                    If a < 1 OrElse a > 2 Then Return Fault(func, 2)
                    If TablePos(a) + n > (TableSize - 1) * 2 Then Return Fault(func, 2)
                    Dim start As Integer = TableStart + (a - 1) * TableSize + 1
                    For i As Integer = 0 To n - 1
                        Dim p As Integer = TablePos(a) + i
                        Dim w As Integer = Regs(start + p \ 2)
                        If p Mod 2 = 0 Then w = (w And &HFF) Or (CInt(pdu(4 + i)) << 8) Else w = (w And &HFF00) Or pdu(4 + i)
                        Regs(start + p \ 2) = CUShort(w)
                    Next
                    TablePos(a) += n
                    Return Echo(pdu, 4)
            End Select
        End SyncLock
    End Function

    Private Shared Function Echo(ByVal pdu() As Byte, ByVal n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(pdu, r, n)
        Return r
    End Function

    Private Shared Function Fault(ByVal func As Byte, ByVal code As Byte) As Byte()
        Return New Byte() {CByte(func Or &H80), code}
    End Function
End Class
