' Reads a binary log of fixed 570-byte records and decodes each record into 285 little-endian
' 16-bit values in the shared DisplayData table. Up to three chosen columns are then plotted on a
' TeeChart control. The three chart slots are saved in My.Settings.Series0 to Series2 as ListView
' item indexes, with -1 meaning empty; the file handler and the item-check handler read them, and
' the check handler also fills and frees them. The file handler and SetTChart_MaxMin share the
' MinY/MaxY range. Clicking the chart picks a record, whose values fill the labels through
' LoadValue and whose flags fill five alarm lists through AlarmsDisplay.
Imports System
Imports System.IO


Public Class Frm_ReadLog
    ''' <summary>
    ''' Path of the last file chosen in the open dialog; only the open-file handler sets it.
    ''' </summary>
    Dim FileName As String


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim openFile As New OpenFileDialog
        Dim ArrByte() As Byte, logStream As FileStream, i As Integer
        openFile.Filter = "DAT files (*.DAT)|*.DAT|All files (*.*)|*.*"
        openFile.RestoreDirectory = True

        If openFile.ShowDialog = DialogResult.OK Then
            FileName = openFile.FileName
            ToolStripLabel1.Text = FileName
            logStream = New FileStream(FileName, FileMode.Open, FileAccess.Read)
            ReDim ArrByte(logStream.Length - 1)
            ' Value labels and alarm lists are cleared before the new data replaces the old, so
            ' nothing from the previous file stays on screen until a record is clicked.
            Initlbl()
            logStream.Read(ArrByte, 0, ArrByte.Length)
            logStream.Seek(0, SeekOrigin.Begin)
            ' The stream is closed as soon as its bytes are read, so nothing below can leave the
            ' file locked.
            If logStream IsNot Nothing Then logStream.Close()

            ' Each record is 200 + 85 = 285 words of two bytes, 570 bytes in all; rows are whole
            ' records only, so a 1200-byte file gives 1200 \ 570 = 2 rows of 285 columns.
            ReDim DisplayData(ArrByte.Length \ (200 * 2 + 85 * 2) - 1, 200 + 85 - 1)
            ' Trailing bytes that do not fill a record are cut off, so the pairing loop below
            ' never writes past the last row; in the example the last 60 bytes are dropped,
            ' leaving 1140.
            If ArrByte.Length Mod (200 * 2 + 85 * 2) <> 0 Then
                ReDim Preserve ArrByte((ArrByte.Length \ (200 * 2 + 85 * 2)) * (200 * 2 + 85 * 2) - 1)
            End If
            Dim n As Integer
            i = 0
            For j As Integer = 0 To ArrByte.Length - 1 Step 2
                ' Words are little-endian, low byte first and high byte shifted left eight bits:
                ' bytes 0x34 then 0x12 give 0x1234, or 4660. The row is the byte offset divided by
                ' 570, and i cycles through columns 0 to 284.
                DisplayData(j \ (200 * 2 + 85 * 2), i) = ArrByte(j) + (CUShort(ArrByte(j + 1)) << 8)
                i = i + 1
                If i = 200 + 85 Then i = 0
            Next

            Call SetValue()

            ' One point per record: x holds the record number, and y0 to y2 hold the values of the
            ' columns chosen for the three chart slots.
            Dim x(DisplayData.GetLength(0) - 1) As Short
            Dim y0(DisplayData.GetLength(0) - 1) As Double
            Dim y1(DisplayData.GetLength(0) - 1) As Double
            Dim y2(DisplayData.GetLength(0) - 1) As Double
            AxTChart1.Series(0).Clear()
            AxTChart1.Series(1).Clear()
            AxTChart1.Series(2).Clear()
            ' The range starts at zero, so it always includes 0 whatever the data.
            MinY = 0
            MaxY = 0
            For i = 0 To DisplayData.GetLength(0) - 1
                x(i) = i
                If My.Settings.Series0 <> -1 Then
                    ' A slot holds a ListView item index; the item's Tag gives the DisplayData
                    ' column that the item stands for.
                    With CType(ListView1.Items(My.Settings.Series0).Tag, Item_Info)
                        n = .ArrItem_Index
                        y0(i) = DisplayData(i, n)
                        If y0(i) < MinY Then MinY = y0(i)
                        If y0(i) > MaxY Then MaxY = y0(i)
                    End With
                End If
                If My.Settings.Series1 <> -1 Then
                    With CType(ListView1.Items(My.Settings.Series1).Tag, Item_Info)
                        n = .ArrItem_Index
                        y1(i) = DisplayData(i, n)
                        If y1(i) < MinY Then MinY = y1(i)
                        If y1(i) > MaxY Then MaxY = y1(i)
                    End With
                End If
                If My.Settings.Series2 <> -1 Then
                    With CType(ListView1.Items(My.Settings.Series2).Tag, Item_Info)
                        n = .ArrItem_Index
                        y2(i) = DisplayData(i, n)
                        If y2(i) < MinY Then MinY = y2(i)
                        If y2(i) > MaxY Then MaxY = y2(i)
                    End With
                End If
            Next
            ' A file shorter than one record leaves DisplayData empty, and the chart then goes
            ' back to the same empty view that form load sets up.
            If DisplayData.Length > 0 Then
                ' Y range rule, shared with SetTChart_MaxMin: a minimum still at zero becomes -20,
                ' the maximum is raised to at least 300, and the axis spans 0.9 x min to 1.1 x
                ' max. For data from 50 to 1200 that gives -18 to 1320.
                If MinY = 0 Then MinY = -20
                If MaxY < 300 Then MaxY = 300
                AxTChart1.Axis.Left.SetMinMax(MinY * 0.9, MaxY * 1.1)
                ' The bottom axis runs from -1 to 15, so only about the first sixteen records are
                ' visible at once.
                AxTChart1.Axis.Bottom.SetMinMax(-1, 15)
                If My.Settings.Series0 <> -1 Then
                    AxTChart1.Series(0).AddArray(x.Length, y0, x)
                    AxTChart1.Series(0).Active = True
                    AxTChart1.Series(0).Title = ListView1.Items(My.Settings.Series0).Text
                    AxTChart1.Legend.Visible = True
                Else
                    AxTChart1.Series(0).Active = False
                End If
                If My.Settings.Series1 <> -1 Then
                    AxTChart1.Series(1).AddArray(x.Length, y1, x)
                    AxTChart1.Series(1).Active = True
                    AxTChart1.Series(1).Title = ListView1.Items(My.Settings.Series1).Text
                    AxTChart1.Legend.Visible = True
                Else
                    AxTChart1.Series(1).Active = False
                End If
                If My.Settings.Series2 <> -1 Then
                    AxTChart1.Series(2).AddArray(x.Length, y2, x)
                    AxTChart1.Series(2).Active = True
                    AxTChart1.Series(2).Title = ListView1.Items(My.Settings.Series2).Text
                    AxTChart1.Legend.Visible = True
                Else
                    AxTChart1.Series(2).Active = False
                End If
                ' With no slot in use, the chart shows a single empty series on a fixed 0-3000 by
                ' 0-100 frame and no legend.
                If My.Settings.Series0 = -1 And My.Settings.Series1 = -1 And My.Settings.Series2 = -1 Then
                    AxTChart1.Series(0).Active = True
                    AxTChart1.Series(0).Clear()
                    AxTChart1.Axis.Left.SetMinMax(0, 3000)
                    AxTChart1.Axis.Bottom.SetMinMax(0, 100)
                    AxTChart1.Legend.Visible = False
                End If
            Else
                AxTChart1.Series(0).Active = True
                AxTChart1.Series(1).Active = False
                AxTChart1.Series(2).Active = False
                AxTChart1.Series(0).Clear()
                AxTChart1.Series(1).Clear()
                AxTChart1.Series(2).Clear()
                AxTChart1.Axis.Left.SetMinMax(0, 3000)
                AxTChart1.Axis.Bottom.SetMinMax(0, 100)
                AxTChart1.Legend.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies an optional language number from the first command-line argument, labels the form,
    ''' re-checks the saved slots and shows the empty chart.
    ''' </summary>
    Private Sub Frm_ReadLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strArr As String()
        Try
            strArr = System.Environment.GetCommandLineArgs()
            If strArr.Length >= 2 Then
                ' Val gives 0 for text that does not start with a number, so such an argument
                ' selects language 0; any error here is swallowed and the saved language stays.
                My.Settings.Language = Val(strArr(1))
                My.Settings.Save()
            End If
        Catch ex As Exception

        End Try
        ToolStripLabel1.Text = ""
        InitValue(0) = "HGM9620"
        ' Room for 47 words, the count that AlarmsDisplay copies from the start of a record.
        ReDim BitData(46)

        Call switchLanguage()

        If My.Settings.Series0 <> -1 Then ListView1.Items(My.Settings.Series0).Checked = True
        If My.Settings.Series1 <> -1 Then ListView1.Items(My.Settings.Series1).Checked = True
        If My.Settings.Series2 <> -1 Then ListView1.Items(My.Settings.Series2).Checked = True
        AxTChart1.Series(0).Active = True
        AxTChart1.Series(1).Active = False
        AxTChart1.Series(2).Active = False
        AxTChart1.Series(0).Clear()
        AxTChart1.Series(1).Clear()
        AxTChart1.Series(2).Clear()
        AxTChart1.Axis.Left.SetMinMax(0, 3000)
        AxTChart1.Axis.Bottom.SetMinMax(0, 100)
        AxTChart1.Legend.Visible = False

        FrmLoad = True
    End Sub
    ''' <summary>
    ''' Gate for ListView1_ItemChecked: while it is False, check changes are ignored. switchLanguage
    ''' lowers it around its list rebuild.
    ''' </summary>
    Dim FrmLoad As Boolean = False
    ''' <summary>
    ''' Y-axis range shared by the file handler and SetTChart_MaxMin; because they are Integer,
    ''' values stored here are rounded to whole numbers.
    ''' </summary>
    Dim MinY As Integer
    Dim MaxY As Integer
    ''' <summary>
    ''' A newly checked item takes the first free slot in the order 0, 1, 2 and is drawn there; an
    ''' unchecked item frees whichever slot held it. Every slot change is saved to settings at once.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        If Not FrmLoad Then Exit Sub
        ListView1.SelectedItems.Clear()
        e.Item.Selected = True
        e.Item.Focused = True
        ' A fourth check is undone before anything else. Unchecking it raises this handler again,
        ' and there the item, never given a slot, frees none.
        If ListView1.CheckedItems.Count >= 4 Then
            e.Item.Checked = False
            If My.Settings.Language = 0 Then
                MsgBox("最多选择3项", MsgBoxStyle.Information, "提示")
            ElseIf My.Settings.Language = 2 Then
                MsgBox("最多選擇3項", MsgBoxStyle.Information, "提示")
            Else
                MsgBox("Choose no more than 3 options", MsgBoxStyle.Information, "Information")
            End If
            Exit Sub
        End If
        ' Without loaded data no slot is assigned, so items checked before a file is opened show
        ' as checked in the list but are not stored in the slots.
        If DisplayData Is Nothing Then Exit Sub
        If DisplayData.Length = 0 Then Exit Sub
        If e.Item.Checked = True Then
            ' The slot is stored before LoadCurve runs because SetTChart_MaxMin, called from it,
            ' scans only the slots in use; otherwise the new curve would be left out of the Y
            ' range.
            If My.Settings.Series0 = -1 Then
                My.Settings.Series0 = e.Item.Index
                My.Settings.Save()
                LoadCurve(AxTChart1.Series(0), e.Item.Index)
                AxTChart1.Series(0).Active = True
                AxTChart1.Series(0).Title = e.Item.Text
            ElseIf My.Settings.Series1 = -1 Then
                My.Settings.Series1 = e.Item.Index
                My.Settings.Save()
                LoadCurve(AxTChart1.Series(1), e.Item.Index)
                AxTChart1.Series(1).Active = True
                AxTChart1.Series(1).Title = e.Item.Text
            ElseIf My.Settings.Series2 = -1 Then
                My.Settings.Series2 = e.Item.Index
                My.Settings.Save()
                LoadCurve(AxTChart1.Series(2), e.Item.Index)
                AxTChart1.Series(2).Active = True
                AxTChart1.Series(2).Title = e.Item.Text
            End If
        Else
            ' Each slot holding this index is cleared, and the range is then recomputed over the
            ' remaining curves.
            If My.Settings.Series0 = e.Item.Index Then
                My.Settings.Series0 = -1
                My.Settings.Save()
                AxTChart1.Series(0).Active = False
                SetTChart_MaxMin()
            End If
            If My.Settings.Series1 = e.Item.Index Then
                My.Settings.Series1 = -1
                My.Settings.Save()
                AxTChart1.Series(1).Active = False
                SetTChart_MaxMin()
            End If
            If My.Settings.Series2 = e.Item.Index Then
                My.Settings.Series2 = -1
                My.Settings.Save()
                AxTChart1.Series(2).Active = False
                SetTChart_MaxMin()
            End If
            If My.Settings.Series0 = -1 And My.Settings.Series1 = -1 And My.Settings.Series2 = -1 Then
                AxTChart1.Series(0).Active = True
                AxTChart1.Series(0).Clear()
                AxTChart1.Axis.Left.SetMinMax(0, 3000)
                AxTChart1.Axis.Bottom.SetMinMax(0, 100)
                AxTChart1.Legend.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills one chart series with a record-by-record curve of the column behind a ListView item,
    ''' then refits the Y range. Does nothing until a file with at least one record is loaded.
    ''' </summary>
    Private Sub LoadCurve(ByRef Series As TeeChart.ISeries, ByVal index As Integer)
        If DisplayData Is Nothing Then Exit Sub
        If DisplayData.Length = 0 Then Exit Sub
        Dim x(DisplayData.GetLength(0) - 1) As Short
        Dim y(DisplayData.GetLength(0) - 1) As Double
        Series.Clear()
        With CType(ListView1.Items(index).Tag, Item_Info)
            ' From here on, index is the DisplayData column taken from the item's Tag, not the
            ' list position.
            index = .ArrItem_Index
            For i As Integer = 0 To DisplayData.GetLength(0) - 1
                x(i) = i
                y(i) = DisplayData(i, index)
            Next
            Series.AddArray(x.Length, y, x)

            SetTChart_MaxMin()

            AxTChart1.Legend.Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Recomputes the Y range from the points already in the chart series of every slot in use, so
    ''' each such series must hold one point per record before this runs. The rule is the same one
    ''' used when a file is opened.
    ''' </summary>
    Private Sub SetTChart_MaxMin()
        If DisplayData Is Nothing Then Exit Sub
        If DisplayData.Length = 0 Then Exit Sub
        MinY = 0
        MaxY = 0
        For i As Integer = 0 To DisplayData.GetLength(0) - 1
            If My.Settings.Series0 <> -1 Then
                If AxTChart1.Series(0).PointValue(i) < MinY Then MinY = AxTChart1.Series(0).PointValue(i)
                If AxTChart1.Series(0).PointValue(i) > MaxY Then MaxY = AxTChart1.Series(0).PointValue(i)
            End If
            If My.Settings.Series1 <> -1 Then
                If AxTChart1.Series(1).PointValue(i) < MinY Then MinY = AxTChart1.Series(1).PointValue(i)
                If AxTChart1.Series(1).PointValue(i) > MaxY Then MaxY = AxTChart1.Series(1).PointValue(i)
            End If
            If My.Settings.Series2 <> -1 Then
                If AxTChart1.Series(2).PointValue(i) < MinY Then MinY = AxTChart1.Series(2).PointValue(i)
                If AxTChart1.Series(2).PointValue(i) > MaxY Then MaxY = AxTChart1.Series(2).PointValue(i)
            End If
        Next
        If MinY = 0 Then MinY = -20
        If MaxY < 300 Then MaxY = 300
        AxTChart1.Axis.Left.SetMinMax(MinY * 0.9, MaxY * 1.1)
        AxTChart1.Axis.Bottom.SetMinMax(-1, 15)
    End Sub

    ''' <summary>
    ''' Puts every value label back to its placeholder text and empties the five alarm lists.
    ''' </summary>
    Private Sub Initlbl()
        lblTime.Text = "XX-XX-XX 00:00:00"
        lbl_sd_UAB.Text = "---"
        lbl_sd_UBC.Text = "---"
        lbl_sd_UCA.Text = "---"
        lbl_sd_UA.Text = "---"
        lbl_sd_UB.Text = "---"
        lbl_sd_UC.Text = "---"
        lbl_sd_HZ.Text = "---"
        lbl_fd_UAB.Text = "---"
        lbl_fd_UBC.Text = "---"
        lbl_fd_UCA.Text = "---"
        lbl_fd_UA.Text = "---"
        lbl_fd_UB.Text = "---"
        lbl_fd_UC.Text = "---"
        lbl_fd_HZ.Text = "---"

        lbl_dl_A.Text = "---"
        lbl_dl_B.Text = "---"
        lbl_dl_C.Text = "---"

        lbl_KW.Text = "---"
        lbl_Kvar.Text = "---"
        lbl_KV.Text = "---"
        lbl_PF.Text = "---"

        lbl_speed.Text = "---"

        lbl_dcDY.Text = "---"
        lbl_cdjDY.Text = "---"

        lbl_Temp.Text = "---"
        lbl_Oil.Text = "---"
        lbl_Level.Text = "---"

        lbl_kbc1.Text = "---"
        lbl_kbc2.Text = "---"
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()
        ListBox4.Items.Clear()
        ListBox5.Items.Clear()
        ' A fresh 6 x 51 snapshot of Nothing entries. VB compares Nothing as equal to an empty
        ' string, so the next AlarmsDisplay refills any list whose category now has names among
        ' its first 20.
        ReDim ActionStr(5, 50)

    End Sub

    ''' <summary>
    ''' Shows one record's values on the labels: index is the record row, and the second subscript
    ''' is a fixed column of the 285-word record. Values appear as stored, with only a unit
    ''' appended.
    ''' </summary>
    Private Sub LoadValue(ByVal index As Integer)
        Dim timeText As String
        ' Date and time come from columns 225 to 231, skipping 228. Year and month keep only their
        ' last two digits, so a stored year of 24 gives 2024, and so does 124.
        timeText = "20" + Strings.Right(Format(DisplayData(index, 225), "00"), 2)
        timeText = timeText + "-" + Strings.Right(Format(DisplayData(index, 226), "00"), 2)
        timeText = timeText + "-" + Format(DisplayData(index, 227), "00")
        timeText = timeText + " " + Format(DisplayData(index, 229), "00")
        timeText = timeText + ":" + Format(DisplayData(index, 230), "00")
        timeText = timeText + ":" + Format(DisplayData(index, 231), "00")
        lblTime.Text = timeText
        lbl_sd_UAB.Text = DisplayData(index, 55) & " V"
        lbl_sd_UBC.Text = DisplayData(index, 56) & " V"
        lbl_sd_UCA.Text = DisplayData(index, 57) & " V"

        lbl_sd_UA.Text = DisplayData(index, 58) & " V"
        lbl_sd_UB.Text = DisplayData(index, 59) & " V"
        lbl_sd_UC.Text = DisplayData(index, 60) & " V"

        lbl_sd_HZ.Text = DisplayData(index, 64) & " Hz"

        lbl_fd_UAB.Text = DisplayData(index, 75) & " V"
        lbl_fd_UBC.Text = DisplayData(index, 76) & " V"
        lbl_fd_UCA.Text = DisplayData(index, 77) & " V"

        lbl_fd_UA.Text = DisplayData(index, 78) & " V"
        lbl_fd_UB.Text = DisplayData(index, 79) & " V"
        lbl_fd_UC.Text = DisplayData(index, 80) & " V"

        lbl_fd_HZ.Text = DisplayData(index, 84) & " Hz"

        lbl_dl_A.Text = DisplayData(index, 95) & " A"
        lbl_dl_B.Text = DisplayData(index, 96) & " A"
        lbl_dl_C.Text = DisplayData(index, 97) & " A"

        lbl_KW.Text = DisplayData(index, 109) & " kW"
        lbl_Kvar.Text = DisplayData(index, 117) & " kvar"
        lbl_KV.Text = DisplayData(index, 125) & " kVA"
        lbl_PF.Text = DisplayData(index, 130)
        lbl_speed.Text = DisplayData(index, 141) & " r/min"

        lbl_dcDY.Text = DisplayData(index, 142) & " V"
        lbl_cdjDY.Text = DisplayData(index, 143) & " V"

        lbl_Temp.Text = DisplayData(index, 149) & " °C"
        lbl_Oil.Text = DisplayData(index, 151) & " kPa"
        lbl_Level.Text = DisplayData(index, 153) & " %"

        lbl_kbc1.Text = DisplayData(index, 157)
        lbl_kbc2.Text = DisplayData(index, 159)

    End Sub

    Private Sub AxTChart1_OnMouseDown(ByVal sender As Object, ByVal e As AxTeeChart.ITChartEvents_OnMouseDownEvent) Handles AxTChart1.OnMouseDown
        Dim x As Integer
        ' CalcPosPoint turns the pixel position into a bottom-axis value, which is rounded to a
        ' record number when stored in x; for example, 2.6 picks record 3. Clicks left of record 0
        ' or past the last record do nothing.
        x = AxTChart1.Axis.Bottom.CalcPosPoint(e.x)
        If DisplayData IsNot Nothing Then
            If DisplayData.Length > 0 Then
                If x >= 0 And x < DisplayData.GetLength(0) Then
                    Call LoadValue(x)
                    Call AlarmsDisplay(x)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the alarm lists for one record. The first 47 words are copied to BitData. Then 544
    ''' flags, 34 words of 16 bits, are read through BitDataN from word 1 onward; each flag is named
    ''' by GetActionName(16 + i) and filed by ActionType into a row of strName.
    ''' </summary>
    Sub AlarmsDisplay(ByVal index As Integer)
        Dim strName(5, 50) As String
        Dim iCount(5) As Byte

        Dim lonName(543) As String
        For i As UShort = 0 To 46
            BitData(i) = DisplayData(index, i)
        Next
        For i As UShort = 0 To UBound(lonName)
            lonName(i) = GetActionName(16 + i)
        Next
        For i As UShort = 0 To 543
            ' Flag i sits at word i \ 16 + 1, bit i Mod 16, so flag 17 is bit 1 of word 2. Names
            ' keep flag order within each category.
            If BitDataN(i \ 16 + 1, i Mod 16) = True Then
                strName(ActionType(i), iCount(ActionType(i))) = lonName(i)
                iCount(ActionType(i)) += 1
            End If
        Next
        ' A list box is rebuilt only when one of the first 20 entries of its category differs from
        ' the previous snapshot in ActionStr. Clicking a record with the same flags therefore
        ' leaves the lists untouched.
        For j As UShort = 0 To 19
            If ActionStr(0, j) <> strName(0, j) Then
                ListBox1.Items.Clear()
                For i As UShort = 1 To iCount(0)
                    ListBox1.Items.Add(strName(0, i - 1))
                Next
                Exit For
            End If
        Next
        For j As UShort = 0 To 19
            If ActionStr(1, j) <> strName(1, j) Then
                ListBox2.Items.Clear()
                For i As UShort = 1 To iCount(1)
                    ListBox2.Items.Add(strName(1, i - 1))
                Next
                Exit For
            End If
        Next
        For j As UShort = 0 To 19
            If ActionStr(2, j) <> strName(2, j) Then
                ListBox3.Items.Clear()
                For i As UShort = 1 To iCount(2)
                    ListBox3.Items.Add(strName(2, i - 1))
                Next
                Exit For
            End If
        Next
        For j As UShort = 0 To 19
            If ActionStr(3, j) <> strName(3, j) Then
                ListBox4.Items.Clear()
                For i As UShort = 1 To iCount(3)
                    ListBox4.Items.Add(strName(3, i - 1))
                Next
                Exit For
            End If
        Next
        For j As UShort = 0 To 19
            If ActionStr(4, j) <> strName(4, j) Then
                ListBox5.Items.Clear()
                For i As UShort = 1 To iCount(4)
                    ListBox5.Items.Add(strName(4, i - 1))
                Next
                Exit For
            End If
        Next
        ' The new table becomes the snapshot for the next comparison.
        ActionStr = strName
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each language item stores its number (0, 1 or 2, the values that switchLanguage and the
    ''' limit message test) and applies it at once.
    ''' </summary>
    Private Sub 简体中文ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 简体中文ToolStripMenuItem.Click
        My.Settings.Language = 0
        My.Settings.Save()
        Call switchLanguage()
    End Sub

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        My.Settings.Language = 1
        My.Settings.Save()
        Call switchLanguage()
    End Sub

    Private Sub 繁体中文ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 繁体中文ToolStripMenuItem.Click
        My.Settings.Language = 2
        My.Settings.Save()
        Call switchLanguage()
    End Sub
    ''' <summary>
    ''' Relabels the form for the saved language, with any value other than 0 or 2 falling back to
    ''' English. It then reloads the alarm names and the item list and clears the shown values.
    ''' </summary>
    Private Sub switchLanguage()
        ' The loaded file name is set aside and put back at the end, so the switch does not lose
        ' it from the toolbar.
        Dim shownFile As String = ToolStripLabel1.Text
        简体中文ToolStripMenuItem.Checked = False
        EnglishToolStripMenuItem.Checked = False
        繁体中文ToolStripMenuItem.Checked = False
        If My.Settings.Language = 0 Then
            LanguageHelper.changeLanguage("zh-CN", Me)
            简体中文ToolStripMenuItem.Checked = True
        ElseIf My.Settings.Language = 2 Then
            LanguageHelper.changeLanguage("zh-TW", Me)
            繁体中文ToolStripMenuItem.Checked = True
        Else
            LanguageHelper.changeLanguage("en-US", Me)
            EnglishToolStripMenuItem.Checked = True
        End If
        AlarmName()
        HGM_Action_Init()
        Call Initlbl()
        ' Item checks raised while Add_Item rebuilds the list and the saved slots are re-checked
        ' are ignored.
        FrmLoad = False
        Add_Item(ListView1)
        ' Saved slots are re-checked and their series retitled in the new language; the curve data
        ' itself is left unchanged.
        If My.Settings.Series0 <> -1 Then
            ListView1.Items(My.Settings.Series0).Checked = True
            AxTChart1.Series(0).Title = ListView1.Items(My.Settings.Series0).Text
        End If
        If My.Settings.Series1 <> -1 Then
            ListView1.Items(My.Settings.Series1).Checked = True
            AxTChart1.Series(1).Title = ListView1.Items(My.Settings.Series1).Text
        End If
        If My.Settings.Series2 <> -1 Then
            ListView1.Items(My.Settings.Series2).Checked = True
            AxTChart1.Series(2).Title = ListView1.Items(My.Settings.Series2).Text
        End If
        FrmLoad = True

        ToolStripLabel1.Text = shownFile
    End Sub

    Private Sub AxTChart1_OnAfterDraw(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxTChart1.OnAfterDraw

    End Sub
End Class
