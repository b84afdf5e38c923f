''' <summary>Shows the curve tables that a sensor page hands it and returns the one chosen.</summary>
Public Class frm_SelectCurve
    Inherits Form

    ''' <summary>
    ''' A dialog that lists curve names on the left and, when one is picked, that curve's X and Y
    ''' points in a two-column list; OK and Cancel close it with their dialog results. SetCurves
    ''' must run before the dialog is used, because the selection handler indexes CurveX and CurveY
    ''' by list position, so the names and both arrays must line up and each Y array needs at least
    ''' as many points as its X array.
    ''' </summary>
    Private CurveX()(), CurveY()() As Integer
    Private WithEvents List As New ListBox With {.Dock = DockStyle.Left, .Width = 160}
    Private Points As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
    Private Button_OK As New Button With {.DialogResult = DialogResult.OK, .AutoSize = True}
    Private Button_Cancel As New Button With {.DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New()
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        ' Right-to-left flow puts the first control added at the right, so Cancel ends up to the
        ' right of OK.
        buttons.Controls.AddRange(New Control() {Button_Cancel, Button_OK})
        Points.Columns.Add("X", 80)
        Points.Columns.Add("Y", 80)
        ' Docking works from the last control added to the first, so the buttons take the bottom
        ' and the list takes the left before Points fills what is left.
        Controls.AddRange(New Control() {Points, List, buttons})
        AcceptButton = Button_OK
        CancelButton = Button_Cancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 260)
    End Sub

    ''' <summary>Hands over the curves: a name for each, and its X and Y points.</summary>
    Public Sub SetCurves(ByVal Names() As String, ByVal X()() As Integer, ByVal Y()() As Integer)
        CurveX = X
        CurveY = Y
        ' Replacing the names drops any selection, so the points shown for an earlier curve are
        ' cleared too.
        List.Items.Clear()
        List.Items.AddRange(Names)
        Points.Items.Clear()
        Select Case Common.Language
            Case Common._Language.Simp_Chinese : Text = "选择曲线" : Button_OK.Text = "确定" : Button_Cancel.Text = "取消"
            Case Common._Language.Trad_Chinese : Text = "選擇曲線" : Button_OK.Text = "確定" : Button_Cancel.Text = "取消"
            Case Else : Text = "Select Curve" : Button_OK.Text = "OK" : Button_Cancel.Text = "Cancel"
        End Select
    End Sub

    ''' <summary>The curve chosen, -1 when none.</summary>
    Public ReadOnly Property SelectedIndex As Integer
        Get
            ' Gives -1 when OK is pressed with no curve picked, so callers must check it.
            Return List.SelectedIndex
        End Get
    End Property

    Private Sub List_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List.SelectedIndexChanged
        Points.Items.Clear()
        ' Emptying the list raises this event with -1; there is then no curve to index.
        If List.SelectedIndex < 0 Then Exit Sub
        For i As Integer = 0 To CurveX(List.SelectedIndex).Length - 1
            ' The X array sets the point count: a curve with X {0, 50, 100} and Y {0, 20, 40}
            ' shows three rows, (0,0), (50,20) and (100,40).
            Points.Items.Add(New ListViewItem(New String() {CurveX(List.SelectedIndex)(i), CurveY(List.SelectedIndex)(i)}))
        Next
    End Sub
End Class
