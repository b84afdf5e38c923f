''' <summary>
''' Sensor Sensor_Frm_Num + 1: its 19 entries of Config_SensorAlarm_2800 and the 16 points of its
''' curve in Config_1106 (eight X, then eight Y). A preset curve of Mod_SersorPoint, chosen in
''' Common.FrmSelectCurve, can replace the points.
''' </summary>
Public Class Frm_Sensor
    Inherits Frm_ConfigPage

    Friend WithEvents Button_Curve As New Button With {.AutoSize = True}

    ''' <summary>
    ''' n is the zero-based sensor number. The first call takes 19 alarm entries and the second
    ''' takes 16 curve entries, both ranges inclusive. For n = 1 these are alarm entries 19 to 37
    ''' and curve entries 16 to 31.
    ''' </summary>
    Protected Overrides Sub AddEntries()
        Dim n As Integer = Sensor_Frm_Num
        AddEntries(BigConfig_SensorAlarm_2800, GetType(Config_SensorAlarm_2800), n * 19, n * 19 + 18)
        AddEntries(BigConfig_1106, GetType(Config_1106), n * 16, n * 16 + 15)
        Select Case SmartGen.Common.Language
            Case SmartGen.Common._Language.Simp_Chinese : Button_Curve.Text = "选择预设曲线"
            Case SmartGen.Common._Language.Trad_Chinese : Button_Curve.Text = "選擇預設曲線"
            Case Else : Button_Curve.Text = "Preset Curve"
        End Select
        Body.Controls.Add(Button_Curve)
    End Sub

    Private Sub Button_Curve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Curve.Click
        ' The three lists run in parallel: index k is one curve's name, X values and Y values.
        Dim names As New List(Of String), xs As New List(Of Integer()), ys As New List(Of Integer())
        AddCurves(names, xs, ys, _Sensor_Type.温度, Edit_TemIn_Curve)
        AddCurves(names, xs, ys, _Sensor_Type.油压, Edit_OilIn_Curve)
        AddCurves(names, xs, ys, _Sensor_Type.燃油位, Edit_FuelIn_Curve)
        ' The selection dialog is created once and reused by later clicks.
        If SmartGen.Common.FrmSelectCurve Is Nothing Then SmartGen.Common.FrmSelectCurve = New frm_SelectCurve
        With SmartGen.Common.FrmSelectCurve
            .SetCurves(names.ToArray, xs.ToArray, ys.ToArray)
            ' Cancelling, or closing with nothing selected, leaves the points unchanged.
            If .ShowDialog() <> DialogResult.OK OrElse .SelectedIndex < 0 Then Exit Sub
            ' This page added only this sensor's 16 Config_1106 entries, so the rows found are its
            ' eight X points followed by its eight Y points. Each chosen curve needs at least
            ' eight values in both X and Y.
            Dim points As List(Of Row) = Rows.FindAll(Function(r) r.Block Is BigConfig_1106)
            For i As Integer = 0 To 7
                points(i).Box.Value = xs(.SelectedIndex)(i)
                points(i + 8).Box.Value = ys(.SelectedIndex)(i)
            Next
        End With
    End Sub

    ''' <summary>Adds the curves of one preset table: row 0 holds the X values, row 1 the Y values.</summary>
    Private Shared Sub AddCurves(ByVal names As List(Of String), ByVal xs As List(Of Integer()), ByVal ys As List(Of Integer()), ByVal type As _Sensor_Type, ByVal table(,) As String)
        ' Each column of the table becomes one curve, named by sensor type and 1-based column
        ' number.
        For k As Integer = 0 To table.GetUpperBound(1)
            names.Add(type.ToString & " " & (k + 1))
            xs.Add(ParsePoints(table(0, k)))
            ys.Add(ParsePoints(table(1, k)))
        Next
    End Sub

    Private Shared Function ParsePoints(ByVal s As String) As Integer()
        ' Splits on spaces and drops empty pieces, so "0  10 20" gives {0, 10, 20}. A piece that
        ' is not a number makes CInt throw.
        Return Array.ConvertAll(s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries), Function(t) CInt(t))
    End Function
End Class
