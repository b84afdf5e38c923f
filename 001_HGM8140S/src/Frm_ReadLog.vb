' Curve viewer for a Double(,) handed over in the form's Tag. The first index of the array selects
' a quantity by its ListView1 item index, and the second index is the sample number. Up to three
' quantities can be checked at once, and each occupies one of three chart series. The item index
' in each slot is kept in My.Settings.Series0 to Series2, with -1 meaning an empty slot, so the
' choice is restored on the next load. LoadCurve fills a series and SetTChart_MaxMin fits the left
' axis over the occupied slots. FrmLoad keeps the check handler and the range refit from running
' while Load restores the saved slots.
Imports TeeChart
Imports AxTeeChart
Imports SmartGen.Common

Public Class Frm_ReadLog
    Dim FileName As String
    ''' <summary>
    ''' Stays False until Load finishes, because the Checked changes that Load makes itself raise
    ''' ItemChecked.
    ''' </summary>
    Dim FrmLoad As Boolean = False
    ''' <summary>
    ''' Left-axis bounds over the occupied slots; both are recomputed from 0 on every refit.
    ''' </summary>
    Dim MinY As Integer
    Dim MaxY As Integer
    Private DisplayData(,) As Double

    Private Sub Frm_ReadLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caller must put a Double(,) in Tag before the form loads, because a value of any
        ' other type makes CType throw here.
        DisplayData = CType(Me.Tag, Double(,))
        Add_Item(ListView1)
        If Language = _Language.Simp_Chinese Then
            Me.Text = "曲线分析"
        ElseIf Language = _Language.Trad_Chinese Then
            Me.Text = "曲線分析"
        Else
            Me.Text = "Curve Analysis"
        End If

        ' Duplicate saved slots are dropped, keeping the earlier slot, so each checked item maps
        ' to one series; Save writes each change back at once.
        If My.Settings.Series0 = My.Settings.Series1 Then
            My.Settings.Series1 = -1
            My.Settings.Save()
        End If
        If My.Settings.Series0 = My.Settings.Series2 Then
            My.Settings.Series2 = -1
            My.Settings.Save()
        End If
        If My.Settings.Series1 = My.Settings.Series2 Then
            My.Settings.Series2 = -1
            My.Settings.Save()
        End If

        ' An occupied slot re-checks its item, draws it and titles the series with the item text;
        ' an empty slot is hidden and cleared.
        If My.Settings.Series0 <> -1 Then
            Me.ListView1.Items(My.Settings.Series0).Checked = True
            LoadCurve(AxTChart1.Series(0), My.Settings.Series0)
            AxTChart1.Series(0).Active = True
            AxTChart1.Series(0).Title = Me.ListView1.Items(My.Settings.Series0).Text
        Else
            AxTChart1.Series(0).Active = False
            AxTChart1.Series(0).Clear()
        End If
        If My.Settings.Series1 <> -1 Then
            Me.ListView1.Items(My.Settings.Series1).Checked = True
            LoadCurve(AxTChart1.Series(1), My.Settings.Series1)
            AxTChart1.Series(1).Active = True
            AxTChart1.Series(1).Title = Me.ListView1.Items(My.Settings.Series1).Text
        Else
            AxTChart1.Series(1).Active = False
            AxTChart1.Series(1).Clear()
        End If
        If My.Settings.Series2 <> -1 Then
            Me.ListView1.Items(My.Settings.Series2).Checked = True
            LoadCurve(AxTChart1.Series(2), My.Settings.Series2)
            AxTChart1.Series(2).Active = True
            AxTChart1.Series(2).Title = Me.ListView1.Items(My.Settings.Series2).Text
        Else
            AxTChart1.Series(2).Active = False
            AxTChart1.Series(2).Clear()
        End If

        ' The range is set once every saved slot is loaded.
        SetTChart_MaxMin()
        ' With nothing saved, series 0 stays active but empty, and the axes get a fixed default
        ' range with the legend hidden.
        If My.Settings.Series0 = -1 And My.Settings.Series1 = -1 And My.Settings.Series2 = -1 Then
            AxTChart1.Series(0).Active = True
            AxTChart1.Series(0).Clear()
            AxTChart1.Axis.Left.SetMinMax(0, 3000)
            AxTChart1.Axis.Bottom.SetMinMax(0, 100)
            AxTChart1.Legend.Visible = False
        End If
        FrmLoad = True
    End Sub

    Private Sub ListView1_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        ' Ignores the Checked changes that Load makes while it restores the slots.
        If FrmLoad = False Then
            Exit Sub
        End If
        Me.ListView1.SelectedItems.Clear()
        e.Item.Selected = True
        e.Item.Focused = True
        ' CheckedItems already includes the item just checked, so a fourth check is undone here.
        ' Undoing it raises this event again as an uncheck, and that pass finds the index in no
        ' slot.
        If Me.ListView1.CheckedItems.Count >= 4 Then
            e.Item.Checked = False
            If Language = _Language.Simp_Chinese Then
                MsgBox("最多选择3项", vbInformation, "提示")
            ElseIf Language = _Language.Trad_Chinese Then
                MsgBox("最多選擇3項", vbInformation, "提示")
            Else
                MsgBox("Choose no more than 3 options", vbInformation, "Information")
            End If
            Exit Sub
        End If
        If e.Item.Checked = True Then
            ' The new item takes the first empty slot, in the order 0, 1, 2.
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
            ' Every slot holding this item is emptied, its series hidden and the range refitted
            ' from the slots that remain.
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
            ' Once the last curve is unchecked, the chart returns to the same empty default as at
            ' load.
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
    ''' Plots one row of DisplayData against sample numbers 0 to n-1 as Short x values, so a sample
    ''' count above 32767 makes CType throw. The series is cleared first, so reloading a slot
    ''' replaces its points rather than adding to them.
    ''' </summary>
    Private Sub LoadCurve(ByRef Series As TeeChart.ISeries, ByVal index As Integer)
        Dim x() As Short
        Dim y() As Double
        ReDim x(0 To DisplayData.GetLength(1) - 1)
        ReDim y(0 To DisplayData.GetLength(1) - 1)
        Series.Clear()
        For i As Integer = 0 To DisplayData.GetLength(1) - 1
            x(i) = CType(i, Short)
            y(i) = DisplayData(index, i)
        Next
        Series.AddArray(x.Length, y, x)
        ' While Load restores the saved slots, a later slot is not loaded yet, so Load sets the
        ' range itself once they all are.
        If FrmLoad Then SetTChart_MaxMin()
        AxTChart1.Legend.Visible = True
    End Sub

    ''' <summary>
    ''' Scans every sample of each occupied slot's series, starting both bounds at 0, so MinY never
    ''' ends above 0 and MaxY never below 0. The bottom axis is fixed at -1 to 20 whatever the data
    ''' length.
    ''' </summary>
    Private Sub SetTChart_MaxMin()
        ' With no data there is nothing to scan, and both axes keep their current range.
        If DisplayData Is Nothing Then
            Exit Sub
        ElseIf DisplayData.Length = 0 Then
            Exit Sub
        End If
        MinY = 0
        MaxY = 0
        For i As Integer = 0 To DisplayData.GetLength(1) - 1
            If My.Settings.Series0 <> -1 Then
                If Me.AxTChart1.Series(0).PointValue(i) < MinY Then
                    MinY = Me.AxTChart1.Series(0).PointValue(i)
                End If
                If AxTChart1.Series(0).PointValue(i) > MaxY Then
                    MaxY = Me.AxTChart1.Series(0).PointValue(i)
                End If
            End If
            If My.Settings.Series1 <> -1 Then
                If Me.AxTChart1.Series(1).PointValue(i) < MinY Then
                    MinY = Me.AxTChart1.Series(1).PointValue(i)
                End If
                If AxTChart1.Series(1).PointValue(i) > MaxY Then
                    MaxY = Me.AxTChart1.Series(1).PointValue(i)
                End If
            End If
            If My.Settings.Series2 <> -1 Then
                If Me.AxTChart1.Series(2).PointValue(i) < MinY Then
                    MinY = Me.AxTChart1.Series(2).PointValue(i)
                End If
                If AxTChart1.Series(2).PointValue(i) > MaxY Then
                    MaxY = Me.AxTChart1.Series(2).PointValue(i)
                End If
            End If
        Next
        ' The floors are applied first and the range is then widened by 10% on both sides. With all
        ' values between 0 and 250, MinY becomes -20 and MaxY 300, giving a left axis from -22 to
        ' 330; a lowest value of -100 gives -110.
        If MinY = 0 Then
            MinY = -20
        End If
        If MaxY < 300 Then
            MaxY = 300
        End If
        AxTChart1.Axis.Left.SetMinMax(MinY * 1.1, MaxY * 1.1)
        AxTChart1.Axis.Bottom.SetMinMax(-1, 20)
    End Sub
End Class
