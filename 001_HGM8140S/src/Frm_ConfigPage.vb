''' <summary>
''' The shared settings page. Each page class names its block and members in AddEntries; the form
''' lists them, one row each: the member's name as caption and the entry's IndataValue in a box
''' that holds 0 to 65535. Like Frm_Valve it reads on Load, reads or writes on EnabledChanged by
''' Define_6100N.ReadValueFlag, and writes on FormClosed.
''' </summary>
Public Class Frm_ConfigPage
    Inherits Form

    ''' <summary>One listed entry: the block, its index there, its caption and the box that edits it.</summary>
    Friend Class Row
        Public Block As BigConfig
        Public Index As Integer
        Public Caption As Label
        Public Box As NumericUpDown
    End Class

    Friend ReadOnly Rows As New List(Of Row)
    ''' <summary>Holds the table of rows; a page may add its own controls below it.</summary>
    Protected Body As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoSize = True}
    Private Table As New TableLayoutPanel With {.AutoSize = True}
    ''' <summary>Rows per column pair, so that long pages spread across the width.</summary>
    Private Const RowsPerColumn As Integer = 20

    Public Sub New()
        Body.Controls.Add(Table)
        Controls.Add(Body)
    End Sub

    ''' <summary>
    ''' Each page adds its entries here. It runs on Load, after TreeViewEvents has set Tag and
    ''' Sensor_Frm_Num.
    ''' </summary>
    Protected Overridable Sub AddEntries()
    End Sub

    ''' <summary>Lists the members first to last of the enum Members, leaving out the 保留 places.</summary>
    Protected Sub AddEntries(ByVal Block As BigConfig, ByVal Members As Type, ByVal First As Integer, ByVal Last As Integer)
        For i As Integer = First To Last
            Dim name As String = [Enum].GetName(Members, i)
            If name.StartsWith("保留") Then Continue For
            Dim n As Integer = Rows.Count
            Dim r As New Row With {.Block = Block, .Index = i, .Caption = New Label With {.Text = name, .AutoSize = True, .Anchor = AnchorStyles.Left},
                                   .Box = New NumericUpDown With {.Minimum = 0, .Maximum = 65535, .Width = 80}}
            Table.Controls.Add(r.Caption, (n \ RowsPerColumn) * 2, n Mod RowsPerColumn)
            Table.Controls.Add(r.Box, (n \ RowsPerColumn) * 2 + 1, n Mod RowsPerColumn)
            Rows.Add(r)
        Next
    End Sub

    Private Sub Frm_ConfigPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Table.SuspendLayout()
        AddEntries()
        Table.ResumeLayout()
        ReadValue()
    End Sub

    Private Sub Frm_ConfigPage_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If Define_6100N.ReadValueFlag Then ReadValue() Else WriteValue()
        End If
    End Sub

    Private Sub Frm_ConfigPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    ''' <summary>Configuration → boxes.</summary>
    Public Sub ReadValue()
        For Each r As Row In Rows
            r.Box.Value = r.Block.ConfigList(r.Index).IndataValue
        Next
    End Sub

    ''' <summary>Boxes → configuration.</summary>
    Public Sub WriteValue()
        For Each r As Row In Rows
            r.Block.ConfigList(r.Index).IndataValue = CUShort(r.Box.Value)
        Next
    End Sub
End Class
