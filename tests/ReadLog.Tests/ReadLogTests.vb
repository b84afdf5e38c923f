Imports System.Reflection
Imports System.Xml
Imports AxTeeChart
Imports ReadLogForm = ReadLog.Frm_ReadLog

''' <summary>What the log viewer does, through Frm_ReadLog as the program opens it (its default instance).</summary>
Public Class ReadLogTests
    ''' <summary>
    ''' This is the shared default settings instance. Start saves the chart choices into it, and
    ''' tests read it back to see what the form stored.
    ''' </summary>
    Private ReadOnly Settings As Global.ReadLog.My.MySettings = Global.ReadLog.My.MySettings.Default
    ''' <summary>
    ''' Every log a test writes goes under this one folder.
    ''' </summary>
    Private ReadOnly TempDir As String = Path.Combine(Path.GetTempPath(), "readlog_tests")

    ''' <summary>A log of rows records and extra stray bytes. Record r: speed (word 141) 1500 + r,
    ''' battery (142) 4660 (bytes 34h 12h), reactive and apparent power (117, 125) 30 and 50,
    ''' sensors 1 and 2 (157, 159) 7 and 9, time 2023-05-06 12:30:r; record 1 also has alarm
    ''' bits in words 1, 7, 8 and 34.</summary>
    Private Function WriteLog(ByVal rows As Integer, ByVal extra As Integer) As String
        ' Each record takes 570 bytes, and extra stray bytes follow the last record. The upper
        ' bound rows × 570 + extra − 1 makes the length rows × 570 + extra, so WriteLog(0, 569)
        ' writes 569 bytes, less than one record.
        Dim b(rows * 570 + extra - 1) As Byte
        Dim put = Sub(r As Integer, w As Integer, v As Integer)
                      ' Words are stored low byte first at offset r × 570 + w × 2. For example,
                      ' record 1's word 141 sits at bytes 852 and 853.
                      b(r * 570 + w * 2) = CByte(v And 255)
                      b(r * 570 + w * 2 + 1) = CByte(v >> 8)
                  End Sub
        For r As Integer = 0 To rows - 1
            put(r, 141, 1500 + r) : put(r, 142, &H1234)
            put(r, 117, 30) : put(r, 125, 50) : put(r, 157, 7) : put(r, 159, 9)
            ' Words 225, 226, 227, 229, 230 and 231 give 23, 5, 6, 12, 30 and r, which the tests
            ' expect to read as "2023-05-06 12:30:0r". Word 228 is left at 0.
            put(r, 225, 23) : put(r, 226, 5) : put(r, 227, 6) : put(r, 229, 12) : put(r, 230, 30) : put(r, 231, r)
        Next
        ' In a single-line If, every statement joined by colons after Then depends on the
        ' condition, so all four alarm words are written only when record 1 exists.
        If rows > 1 Then put(1, 1, 1) : put(1, 7, &H8000) : put(1, 8, 8) : put(1, 34, &H8000)
        Directory.CreateDirectory(TempDir)
        ' The name depends only on rows, so a later log with the same number of records replaces
        ' an earlier one.
        Dim file As String = Path.Combine(TempDir, "LOG" & rows & ".DAT")
        System.IO.File.WriteAllBytes(file, b)
        Return file
    End Function

    ''' <summary>Runs act on the next modal window (a file dialog or a message box) once it is up.</summary>
    Private Sub OnDialog(ByVal act As Action(Of Form))
        ' The dialog's action blocks the caller, so this timer must be started before that action.
        ' It ticks on the UI thread inside the dialog's modal loop.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms
                                   If o.Modal Then
                                       ' The timer stops before act runs, so a tick that comes
                                       ' while act is still running cannot act a second time.
                                       t.Stop()
                                       act(o)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Opens the form with the given saved chart choices and, if given, a log through ToolStripButton1.</summary>
    Private Function Start(ByVal s0 As SByte, ByVal s1 As SByte, ByVal s2 As SByte, Optional ByVal log As String = Nothing) As ReadLogForm
        ' Each test starts as the program does: no log yet, simplified Chinese (the runner's first
        ' argument is no number, so Load picks 0 as well).
        Settings.Language = 0 : Settings.Series0 = s0 : Settings.Series1 = s1 : Settings.Series2 = s2
        ' Saving makes the form's Load see these choices.
        Settings.Save()
        ' DisplayData is cleared so that records from an earlier test do not carry over.
        DisplayData = Nothing
        ' After a Close disposes the default instance, My.Forms creates a fresh one on the next
        ' access, so each Start gets a new form.
        Dim f As ReadLogForm = Global.ReadLog.My.MyProject.Forms.Frm_ReadLog
        f.Show()
        ' DoEvents lets the messages from Show be handled before the test goes on.
        Application.DoEvents()
        If log IsNot Nothing Then OpenLog(f, log)
        Return f
    End Function

    ''' <summary>Opens a log through ToolStripButton1.</summary>
    Private Sub OpenLog(ByVal f As ReadLogForm, ByVal log As String)
        OnDialog(Sub(d)
                     ' The file name is typed into the dialog's editable combo box (DropDown
                     ' style) and the accept button is clicked.
                     d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = log
                     CType(d.AcceptButton, Button).PerformClick()
                 End Sub)
        f.ToolStripButton1.PerformClick()
    End Sub

    ''' <summary>The message of the message box that acting raises (which is then closed).</summary>
    Private Function MessageOf(ByVal act As Action) As String
        Dim msg As String = Nothing
        OnDialog(Sub(d)
                     ' The message box text is gathered by reflection from every non-public String
                     ' field of the dialog and joined with "|". Tests only check with Contains.
                     msg = String.Join("|", d.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                           Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(d))))
                     d.Close()
                 End Sub)
        ' act returns only after the message box has been closed, so msg is filled by then.
        act()
        Return msg
    End Function

    ''' <summary>Clicks the chart at the first pixel that the bottom axis maps to record (rounded).</summary>
    Private Sub ClickRecord(ByVal f As ReadLogForm, ByVal record As Integer)
        Dim c As AxTChart = f.AxTChart1
        ' CalcPosPoint maps a pixel to an axis value. CInt rounds half to even, and First throws
        ' if no pixel maps to the record.
        Dim px As Integer = Enumerable.Range(0, c.Width).First(Function(p) CInt(c.Axis.Bottom.CalcPosPoint(p)) = record)
        ' OnMouseDown is protected, so it is invoked by reflection. It raises MouseDown as a left
        ' click at (px, 50) would.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, px, 50, 0)})
    End Sub

    Private Shared Function CheckedIndexes(ByVal f As ReadLogForm) As Integer()
        ' The indexes come back in list order, not in series slot order, which is why the tests
        ' expect {3, 21}.
        Return f.ListView1.CheckedItems.Cast(Of ListViewItem)().Select(Function(i) i.Index).ToArray()
    End Function

    <Fact>
    Public Sub Start_ListsQuantitiesAndRestoresSavedChoices()
        Dim f = Start(21, 3, -1)
        Try
            ' The saved choices 21 and 3 come back checked, while −1 leaves a slot empty.
            Assert.Equal(29, f.ListView1.Items.Count)
            Assert.Equal({3, 21}, CheckedIndexes(f))
            Assert.Equal("转速", f.ListView1.Items(21).Text)
            Assert.Equal(141, CType(f.ListView1.Items(21).Tag, Global.ReadLog.Item_Info).ArrItem_Index)
            Assert.Equal("日志分析", f.Text)
            Assert.Equal("---", f.lbl_speed.Text)
            Assert.All({f.ListBox1, f.ListBox2, f.ListBox3, f.ListBox4, f.ListBox5}, Sub(l) Assert.Empty(l.Items))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Start_ArgumentPicksLanguageAndSavesIt()
        Dim home As String = Path.Combine(TempDir, "home" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(home)
        ' A second process of the current host is started with the form's assembly and the
        ' argument "2".
        Dim psi As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName,
            """" & GetType(ReadLogForm).Assembly.Location & """ 2") With {.UseShellExecute = False, .RedirectStandardError = True}
        ' HOME and XDG_DATA_HOME point at a fresh folder, so the user.config that the child writes
        ' is searched for there.
        psi.EnvironmentVariables("HOME") = home
        psi.EnvironmentVariables("XDG_DATA_HOME") = home
        Dim p As Process = Process.Start(psi)
        Dim lang As String = Nothing
        Try
            ' The folder is polled up to 300 times, 100 ms apart, about 30 seconds in all.
            For k As Integer = 1 To 300
                Dim files = Directory.GetFiles(home, "user.config", SearchOption.AllDirectories)
                ' The file is read once it is whole.
                If files.Length > 0 AndAlso File.ReadAllText(files(0)).TrimEnd().EndsWith("</configuration>") Then
                    Dim x As New XmlDocument
                    x.Load(files(0))
                    lang = x.SelectSingleNode("//setting[@name='Language']/value")?.InnerText
                    If lang IsNot Nothing Then Exit For
                End If
                Threading.Thread.Sleep(100)
            Next
        Finally
            ' The child is killed if it has not exited, and WaitForExit runs before its standard
            ' error is read.
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
        End Try
        ' The child's standard error becomes the failure message.
        Assert.True(lang = "2", p.StandardError.ReadToEnd())
        Directory.Delete(home, True)
    End Sub

    <Fact>
    Public Sub OpenLog_MakesWholeRecordsPlotsCheckedAndListsRecords()
        ' The log is held open for reading only elsewhere, as a read-only file is: it is still read.
        Dim log As String = WriteLog(3, 100)
        ' FileShare.Read allows other readers only, so the form must open the log for reading
        ' alone.
        Dim held As New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim f = Start(21, -1, -1, log)
        held.Close()
        Try
            ' 3 × 570 + 100 bytes give three whole records; the trailing 100 are dropped. 285
            ' columns come from 570 / 2 words.
            Assert.Equal(3, DisplayData.GetLength(0))
            Assert.Equal(285, DisplayData.GetLength(1))
            Assert.Equal(4660, DisplayData(2, 142))
            Assert.EndsWith("LOG3.DAT", f.ToolStripLabel1.Text)
            ' Record 2's speed is 1500 + 2.
            Assert.Equal(1502, f.AxTChart1.Series(0).PointValue(2))
            Assert.Equal("转速", f.AxTChart1.Series(0).Title)
            Assert.False(f.AxTChart1.Series(1).Active)
            Assert.True(f.AxTChart1.Legend.Visible)
            Assert.Equal(3, f.lstData.Items.Count)
            Assert.Equal("0003  2023-05-06 12:30:02", f.lstData.Items(2))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OpenLog_ShorterThanOneRecordLeavesNoRowsAndABlankChart()
        Dim f = Start(21, -1, -1, WriteLog(0, 569))
        Try
            ' 569 bytes hold no whole record, so DisplayData has no elements.
            Assert.Equal(0, DisplayData.Length)
            Assert.Empty(f.lstData.Items)
            Assert.False(f.AxTChart1.Legend.Visible)
            ' Without records, a check is kept but takes no series.
            f.ListView1.Items(0).Checked = True
            Assert.Equal(-1, CInt(Settings.Series1))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Choose_CheckTakesFirstFreeSeriesAndAFourthIsRefused()
        Dim f = Start(21, -1, -1, WriteLog(3, 0))
        Try
            ' Slot 0 already holds 21, so 22 takes slot 1, the first free one.
            f.ListView1.Items(22).Checked = True
            Assert.Equal(22, CInt(Settings.Series1))
            Assert.Equal("电池电压", f.AxTChart1.Series(1).Title)
            Assert.Equal(4660, f.AxTChart1.Series(1).PointValue(0))
            ' The left axis now reaches 10% above the battery's 4660.
            Assert.Equal(4660 * 1.1, f.AxTChart1.Axis.Left.Maximum, 6)
            f.ListView1.Items(5).Checked = True
            Assert.Equal(5, CInt(Settings.Series2))
            ' A fourth check is refused with a message box and is undone.
            Dim msg = MessageOf(Sub() f.ListView1.Items(0).Checked = True)
            Assert.Contains("最多选择3项", msg)
            Assert.False(f.ListView1.Items(0).Checked)
            Assert.Equal({5, 21, 22}, CheckedIndexes(f))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Choose_UncheckFreesItsSeriesForTheNextCheckAndChoicesPersist()
        Dim f = Start(21, 22, -1, WriteLog(3, 0))
        Try
            f.ListView1.Items(21).Checked = False
            ' Unchecking frees slot 0 and hides its series.
            Assert.Equal(-1, CInt(Settings.Series0))
            Assert.False(f.AxTChart1.Series(0).Active)
            ' Only the battery's range is left.
            Assert.Equal(4660 * 1.1, f.AxTChart1.Axis.Left.Maximum, 6)
            ' Item 7 takes the freed slot 0, the first free one.
            f.ListView1.Items(7).Checked = True
            Assert.Equal(7, CInt(Settings.Series0))
            Assert.Equal("发电UAB", f.AxTChart1.Series(0).Title)
        Finally
            f.Close()
        End Try
        ' Reload rereads the saved settings, so the check covers what was saved, not only what is
        ' in memory.
        Settings.Reload()
        Assert.Equal({7, 22, -1}, {CInt(Settings.Series0), CInt(Settings.Series1), CInt(Settings.Series2)})
        f = Start(Settings.Series0, Settings.Series1, Settings.Series2)
        Assert.Equal({7, 22}, CheckedIndexes(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub Click_LoadsTheRecordAndSortsItsAlarmBitsByWord()
        Dim log As String = WriteLog(3, 0)
        Dim f = Start(21, -1, -1, log)
        Try
            ' Record 1's alarm words give word 1 = 1 (bit 0), word 7 = &H8000 (bit 15), word 8 = 8
            ' (bit 3) and word 34 = &H8000 (bit 15). Words 1 and 7 land in ListBox1, word 8 in
            ' ListBox2 and word 34 in ListBox5.
            ClickRecord(f, 1)
            Assert.Equal("2023-05-06 12:30:01", f.lblTime.Text)
            Assert.Equal("1501 r/min", f.lbl_speed.Text)
            Assert.Equal("4660 V", f.lbl_dcDY.Text)
            Assert.Equal({"30 kvar", "50 kVA", "7", "9"}, {f.lbl_Kvar.Text, f.lbl_KV.Text, f.lbl_kbc1.Text, f.lbl_kbc2.Text})
            Assert.Equal({"第1字第0位报警", "第7字第15位报警"}, f.ListBox1.Items.Cast(Of String)())
            Assert.Equal({"第8字第3位报警"}, f.ListBox2.Items.Cast(Of String)())
            Assert.Empty(f.ListBox3.Items)
            Assert.Empty(f.ListBox4.Items)
            Assert.Equal({"第34字第15位报警"}, f.ListBox5.Items.Cast(Of String)())
            ' Opened again, the same click fills the cleared lists again.
            OpenLog(f, log)
            ClickRecord(f, 1)
            Assert.Equal({"第1字第0位报警", "第7字第15位报警"}, f.ListBox1.Items.Cast(Of String)())
            Assert.Equal({"第34字第15位报警"}, f.ListBox5.Items.Cast(Of String)())
            ' A record without alarms empties the lists.
            ClickRecord(f, 2)
            Assert.Equal("1502 r/min", f.lbl_speed.Text)
            Assert.Empty(f.ListBox1.Items)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Click_OutsideTheRecordsDoesNothing()
        Dim f = Start(21, -1, -1, WriteLog(3, 0))
        Try
            ' Records run from 0 to 2, so −1 and 3 fall outside them and the time label keeps its
            ' starting text.
            ClickRecord(f, -1)
            ClickRecord(f, 3)
            Assert.Equal("XX-XX-XX 00:00:00", f.lblTime.Text)
            ClickRecord(f, 0)
            Assert.Equal("1500 r/min", f.lbl_speed.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Language_MenuItemsSwitchTextsKeepFileAndChoices_Button7Closes()
        Dim log As String = WriteLog(3, 0)
        Dim f = Start(21, 3, -1, log)
        Try
            ' Switching language stores Language 1 and keeps the log and the series slots.
            f.EnglishToolStripMenuItem.PerformClick()
            Assert.Equal({1, 21, 3, -1}, {CInt(Settings.Language), CInt(Settings.Series0), CInt(Settings.Series1), CInt(Settings.Series2)})
            Assert.Equal("Log Viewer", f.Text)
            Assert.Equal("Speed", f.Label45.Text)
            Assert.Equal("Open", f.ToolStripButton1.Text)
            Assert.Equal("Speed", f.ListView1.Items(21).Text)
            Assert.Equal("Speed", f.AxTChart1.Series(0).Title)
            Assert.Equal({3, 21}, CheckedIndexes(f))
            Assert.Equal(log, f.ToolStripLabel1.Text)
            ' The first check takes the free slot 2, and the second, a fourth choice, is refused.
            Assert.Contains("Choose no more than 3 options", MessageOf(Sub()
                                                                         f.ListView1.Items(0).Checked = True
                                                                         f.ListView1.Items(1).Checked = True
                                                                     End Sub))
            f.繁体中文ToolStripMenuItem.PerformClick()
            Assert.Equal("日誌分析", f.Text)
            Assert.Equal("轉速", f.Label45.Text)
            ' Button7 closes the form, which disposes it.
            f.ToolStripButton7.PerformClick()
            Assert.True(f.IsDisposed)
        Finally
            f.Close()
        End Try
    End Sub
End Class
