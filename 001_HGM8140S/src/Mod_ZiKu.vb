' Packs thirteen text labels to and from blocks of ten 16-bit registers in
' BigConfig_Strings_4000.ConfigList, and builds glyph data for the extra characters those labels
' use. ASCII characters are stored as single bytes. Any other character is stored as a two-byte
' code giving its position in StrWord followed by OtherWord, so that joined string is the shared
' character table and must be the same when decoding as when encoding. Strings_To_Config grows
' OtherWord through AddChar_To_OtherWord. WriteZiKu then passes the glyphs made by GetZiku and the
' Unicode values of OtherWord's characters through ReadWrite_09_10 and ReadWriteData.
Imports System.Windows.Forms
Imports System.IO

Imports SmartGen.Common

Module Mod_ZiKu
    ''' <summary>
    ''' WriteZiKu reads Len(OtherWord) + ConstHZ_Num values from this address, then writes one
    ''' Unicode value per OtherWord character from UnicodeAddr_Write upward.
    ''' </summary>
    Public Const UnicodeAddr_Read As UShort = &H7530US  '半宽字符宽UniCode需以7530开始接收
    Public Const UnicodeAddr_Write As UShort = &H7634US
    Public Const ConstHZ_Num As UShort = 256US

    ''' <summary>
    ''' StrWord followed by OtherWord is the character table; a character at 1-based position p in
    ''' that join is stored as code &amp;H8000 + p - 1.
    ''' </summary>
    Public StrWord As String
    ''' <summary>
    ''' Only ever grows by appending, which never moves an earlier character, so codes already
    ''' packed into registers keep decoding to the same character.
    ''' </summary>
    Public OtherWord As String
    ''' <summary>
    ''' WriteZiKu skips the whole upload when this equals the current length of StrWord plus
    ''' OtherWord.
    ''' </summary>
    Public ZK_Num_HZ As Integer
    Public ZK_Num_OHZ As Integer


    Public ZK_Num_OASC As Integer
    Public ZK_Num_Label As Integer

    Private ZiKuStr As String

    ''' <summary>
    ''' Each label gets ten registers starting at 0, 10, ..., 120, so the thirteen labels fill
    ''' indices 0 to 129. Any exception gives False, with the labels before the failing one already
    ''' written.
    ''' </summary>
    Public Function Strings_To_Config() As Boolean
        Try
            Strings_To_Config_A(Config_String.开关量输入口1显示字符串, 0)
            Strings_To_Config_A(Config_String.开关量输入口2显示字符串, 10)
            Strings_To_Config_A(Config_String.开关量输入口3显示字符串, 20)
            Strings_To_Config_A(Config_String.开关量输入口4显示字符串, 30)
            Strings_To_Config_A(Config_String.开关量输入口5显示字符串, 40)
            Strings_To_Config_A(Config_String.开关量输入口6显示字符串, 50)
            Strings_To_Config_A(Config_String.可编程传感器1字符串, 60)
            Strings_To_Config_A(Config_String.可编程传感器2字符串, 70)
            Strings_To_Config_A(Config_String.可编程传感器3字符串, 80)
            Strings_To_Config_A(Config_String.可编程传感器4字符串, 90)
            Strings_To_Config_A(Config_String.可编程传感器5字符串, 100)
            Strings_To_Config_A(Config_String.可编程传感器6字符串, 110)
            Strings_To_Config_A(Config_String.可编程传感器7字符串, 120)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Inverse of Strings_To_Config over the same offsets, reading IndataValue; labels decode
    ''' against the current StrWord and OtherWord.
    ''' </summary>
    Public Function Config_To_Strings() As Boolean
        Try
            Config_String.开关量输入口1显示字符串 = Config_To_Strings_A(0)
            Config_String.开关量输入口2显示字符串 = Config_To_Strings_A(10)
            Config_String.开关量输入口3显示字符串 = Config_To_Strings_A(20)
            Config_String.开关量输入口4显示字符串 = Config_To_Strings_A(30)
            Config_String.开关量输入口5显示字符串 = Config_To_Strings_A(40)
            Config_String.开关量输入口6显示字符串 = Config_To_Strings_A(50)

            Config_String.可编程传感器1字符串 = Config_To_Strings_A(60)
            Config_String.可编程传感器2字符串 = Config_To_Strings_A(70)
            Config_String.可编程传感器3字符串 = Config_To_Strings_A(80)
            Config_String.可编程传感器4字符串 = Config_To_Strings_A(90)
            Config_String.可编程传感器5字符串 = Config_To_Strings_A(100)
            Config_String.可编程传感器6字符串 = Config_To_Strings_A(110)
            Config_String.可编程传感器7字符串 = Config_To_Strings_A(120)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same decoding and offsets as Config_To_Strings, but reads ModValue and fills Monitor_String.
    ''' </summary>
    Public Function Config_To_Strings_Monitor() As Boolean
        Try
            Monitor_String.开关量输入口1显示字符串 = Config_To_Strings_A(0, True)
            Monitor_String.开关量输入口2显示字符串 = Config_To_Strings_A(10, True)
            Monitor_String.开关量输入口3显示字符串 = Config_To_Strings_A(20, True)
            Monitor_String.开关量输入口4显示字符串 = Config_To_Strings_A(30, True)
            Monitor_String.开关量输入口5显示字符串 = Config_To_Strings_A(40, True)
            Monitor_String.开关量输入口6显示字符串 = Config_To_Strings_A(50, True)

            Monitor_String.可编程传感器1字符串 = Config_To_Strings_A(60, True)
            Monitor_String.可编程传感器2字符串 = Config_To_Strings_A(70, True)
            Monitor_String.可编程传感器3字符串 = Config_To_Strings_A(80, True)
            Monitor_String.可编程传感器4字符串 = Config_To_Strings_A(90, True)
            Monitor_String.可编程传感器5字符串 = Config_To_Strings_A(100, True)
            Monitor_String.可编程传感器6字符串 = Config_To_Strings_A(110, True)
            Monitor_String.可编程传感器7字符串 = Config_To_Strings_A(120, True)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    '添加字符到其它字符串
    Public Sub AddChar_To_OtherWord(ByVal tempStr As String)
        ' A character is appended only if it is non-ASCII and in neither StrWord nor OtherWord, so
        ' each appears once, in order of first appearance.
        For Each Temp_Char As Char In tempStr
            If Asc(Temp_Char) < 0 Or AscW(Temp_Char) >= 128 Then
                If InStr(StrWord, Temp_Char) = 0 And InStr(OtherWord, Temp_Char) = 0 Then
                    OtherWord &= Temp_Char
                End If
            End If
        Next
    End Sub
    '输入的中文长字符串
    Public Sub Strings_To_Config_A(ByVal tempStr As String, ByVal Index As UShort)
        Dim N As Integer = 0
        Dim Temp_Str As String = ""
        Dim HexCodes As String
        Dim Position As Integer = 0
        HexCodes = ""

        ' Extending OtherWord before StrWordAll is built gives every non-ASCII character of this
        ' label a position in the table.
        AddChar_To_OtherWord(tempStr)

        Dim StrWordAll As String = StrWord + OtherWord
        If Len(tempStr) > 0 Then
            ' A label holds 20 bytes (40 hex digits): the first character that does not fit in full
            ' ends it.
            For N = 1 To Len(tempStr)   '转换成汉字编码字符串
                Temp_Str = Mid(tempStr, N, 1)
                If AscW(Temp_Str) >= 128 Or Asc(Temp_Str) < 0 Then
                    If Len(HexCodes) > 36 Then Exit For
                    Position = InStr(StrWordAll, Temp_Str)
                    If Position = 0 Then
                        HexCodes &= "2020"
                    Else
                        ' Example: position 3 gives Hex(&H8002) = "8002", the bytes &H80 and &H02;
                        ' the set top bit of &H80 is what Config_To_Strings_A tests to tell a code
                        ' from ASCII.
                        HexCodes &= Right("00" & Hex(&H8000L + Position - 1), 4)
                    End If
                Else
                    If Len(HexCodes) > 38 Then Exit For
                    ' An ASCII character takes two hex digits, e.g. "A" becomes "41".
                    HexCodes &= Right("00" & Hex(Asc(Temp_Str)), 2)
                End If
            Next


            ' Pads with spaces to 40 hex digits, which is 20 bytes or the 10 registers each label
            ' uses.
            For N = Len(HexCodes) To 20 * 2 - 1 Step 2
                HexCodes &= "20"
            Next
            ' Each group of four hex digits becomes one register, with the first byte in the low
            ' half: "4142" gives &H42 * 256 + &H41 = 16961, matching the low-byte-first unpacking
            ' in Config_To_Strings_A.
            For N = 0 To Len(HexCodes) / 4 - 1
                Temp_Str = Mid(HexCodes, N * 4 + 1, 4)
                BigConfig_Strings_4000.ConfigList(Index + N).IndataValue = CLng("&H" & Right(Temp_Str, 2)) * 256 + CLng("&H" & Left(Temp_Str, 2))
            Next
        Else
            '空字符串，其实仅仅是为了兼容旧版本的处理
            For N = 0 To 9
                ' Ten registers of &H2020 (8224), two spaces each, which decode back to an empty
                ' label after Trim.
                BigConfig_Strings_4000.ConfigList(Index + N).IndataValue = 32 * 256 + 32
            Next N
        End If

    End Sub
    ''' <summary>
    ''' N is the label's first register index, and ifMonitor switches the source from IndataValue to
    ''' ModValue.
    ''' </summary>
    Public Function Config_To_Strings_A(ByVal N As Integer, Optional ByVal ifMonitor As Boolean = False) As String
        Dim I As Integer
        Dim StrWordAll As String = StrWord + OtherWord
        Dim R() As Byte
        Dim tempStr As String
        Dim V As UShort

        tempStr = ""
        ReDim R(19)
        For I = 0 To 9
            If ifMonitor Then
                V = BigConfig_Strings_4000.ConfigList(N + I).ModValue
            Else
                V = BigConfig_Strings_4000.ConfigList(N + I).IndataValue
            End If


            ' Low byte first, mirroring the packing in Strings_To_Config_A.
            R(I * 2) = V And &HFFUS
            R(I * 2 + 1) = V >> 8
        Next
        For I = 0 To 19

            ' A byte of 128 or more starts a two-byte position code. For example, bytes &H80, &H02
            ' decode to position 3. The second byte is consumed by the extra I += 1. A code byte in
            ' the last place has lost its second byte and is dropped.
            If R(I) >= 128 Then
                If I < 19 Then tempStr &= Mid(StrWordAll, (R(I) - 128) * 256 + R(I + 1) + 1, 1)
                I += 1
            Else
                ' Bytes below 128 map straight to characters; the &H20 padding and any zero bytes
                ' are removed by the Replace and Trim on return.
                tempStr &= ChrW(R(I))
            End If
        Next
        Return Trim(tempStr.Replace(vbNullChar, ""))
    End Function

    ''' <summary>
    ''' Returns True without any calls when ZK_Num_HZ already equals the table length. Otherwise it
    ''' runs the ReadWrite_09_10 and ReadWriteData calls in a fixed order and returns False at the
    ''' first failure, leaving earlier steps done. The progress bar moves from 66 to 85 along the
    ''' way.
    ''' </summary>
    Public Function WriteZiKu() As Boolean
        Dim D_Register As Short
        Dim StrTemp As String
        Try
            If ZK_Num_HZ = Len(StrWord & OtherWord) Then
                Return True
            End If
            StrTemp = ""
            SmartGen.Common.ProgressBar.Value = 66
            If ReadWrite_09_10(0, 9, 1, 0, 0, "0") = False Then
                Return False
            End If
            SmartGen.Common.ProgressBar.Value = 68
            If ReadWrite_09_10(0, 9, 1, 0, 1, "0") = False Then
                Return False
            End If
            SmartGen.Common.ProgressBar.Value = 70
            For Each T0 As Char In OtherWord       '转换成字库编码
                ' Each glyph is 48 hex digits, so the count passed below is the byte total, e.g.
                ' three OtherWord characters give 144 digits and 72 bytes.
                StrTemp = StrTemp + GetZiku(AscW(T0))
            Next
            If ReadWrite_09_10(0, 10, 1, 0, Len(StrTemp) / 2, StrTemp) = False Then
                Return False
            End If

            SmartGen.Common.ProgressBar.Value = 75
            If ReadWrite_09_10(0, 9, 1, 0, 2, "0") = False Then
                Return False
            End If

            SmartGen.Common.ProgressBar.Value = 80
            ' For three extra characters this reads 3 + 256 = 259 values starting at
            ' UnicodeAddr_Read.
            If ReadWriteData(0, 6, UnicodeAddr_Read, Len(OtherWord) + ConstHZ_Num, 0, -1) = False Then
                Return False
            End If

            SmartGen.Common.ProgressBar.Value = 85

            For Each T0 As Char In OtherWord
                ' D_Register starts at zero, so the characters go to UnicodeAddr_Write,
                ' UnicodeAddr_Write + 1 and onward, in OtherWord order.
                If ReadWriteData(0, 6, UnicodeAddr_Write + D_Register, AscW(T0), 0, -1) = False Then

                    Return False
                End If
                D_Register += 1
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns 48 hex digits (24 bytes) for one character's glyph, read from hzk12f.dat in the
    ''' startup folder and rearranged bit by bit. The whole file is read on every call.
    ''' </summary>
    Public Function GetZiku(ByVal StrUcode As UShort) As String
        Dim FZiKuData() As Byte
        Dim StrTemp As String
        Dim Zky(23) As Byte
        Dim ZHi As Integer
        Dim ReadDdress As Long
        Dim i As Byte
        Dim sb As New System.Text.StringBuilder

        ZHi = 0

        ' Each glyph takes 24 bytes in the file, counted from code &H3000. For example, &H3001
        ' starts at byte 24. A code below &H3000 gives a negative offset.
        ReadDdress = (StrUcode - &H3000) * 24L

        StrTemp = Application.StartupPath & "\hzk12f.dat"

        If File.Exists(StrTemp) Then
            Dim fp As New FileStream(StrTemp, FileMode.Open, FileAccess.Read)
            ReDim FZiKuData(fp.Length - 1)
            fp.Read(FZiKuData, 0, FZiKuData.Length)
            fp.Close()
            If ReadDdress < 0 Or ReadDdress >= FZiKuData.Length Then
                ' An all-zero glyph is returned when the file is missing or the offset is before its
                ' start or past its end.
                Return "000000000000000000000000000000000000000000000000"
            End If
        Else
            Return "000000000000000000000000000000000000000000000000"
        End If
        Dim bArr() As Byte
        ReDim bArr(23)
        For ZHi = 0 To 23
            Zky(ZHi) = FZiKuData(ReadDdress + ZHi)
        Next
        ' The four loops turn rows into columns: each output byte collects one bit position from
        ' six source bytes. Here bit 7 - i of bytes 10, 8, 6, 4, 2, 0 fills bits 7 to 2 of bArr(i)
        ' after the * 4; e.g. for i = 0, bit 7 of Zky(10) lands in bit 7.
        For i = 0 To 7
            bArr(i) = 0
            For j As Integer = 0 To 5
                bArr(i) = bArr(i) * 2 + (Zky((5 - j) * 2) And 2 ^ (7 - i)) / (2 ^ (7 - i))
            Next
            bArr(i) = bArr(i) * 4
        Next
        ' Takes bits 7 to 4 (bit 15 - i) of the odd bytes 11, 9, ..., 1, again shifted up by two.
        For i = 8 To 11
            bArr(i) = 0
            For j As Integer = 0 To 5
                bArr(i) = bArr(i) * 2 + (Zky((5 - j) * 2 + 1) And 2 ^ (15 - i)) / (2 ^ (15 - i))
            Next
            bArr(i) = bArr(i) * 4
        Next
        ' Takes bit 19 - i of bytes 22, 20, ..., 12; with no * 4 here, the six bits stay in bits 5
        ' to 0.
        For i = 12 To 19
            bArr(i) = 0
            For j As Integer = 0 To 5
                bArr(i) = bArr(i) * 2 + (Zky((3 - j) * 2 + 16) And 2 ^ (19 - i)) / (2 ^ (19 - i))
            Next
        Next
        ' Takes bit 27 - i of the odd bytes 23, 21, ..., 13, also left in the low six bits.
        For i = 20 To 23
            bArr(i) = 0
            For j As Integer = 0 To 5
                bArr(i) = bArr(i) * 2 + (Zky((3 - j) * 2 + 17) And 2 ^ (27 - i)) / (2 ^ (27 - i))
            Next
        Next
        For i = 0 To 23
            ' Pads single digits so every glyph is exactly 48 hex characters, which the byte count
            ' in WriteZiKu relies on.
            If Len(Hex(bArr(i))) = 1 Then
                sb.Append("0" & Hex(bArr(i)))
            ElseIf Len(Hex(bArr(i))) = 2 Then
                sb.Append(Hex(bArr(i)))
            End If
        Next
        Return sb.ToString

    End Function

End Module
