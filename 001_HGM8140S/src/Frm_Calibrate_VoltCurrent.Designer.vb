<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Calibrate_VoltCurrent
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button

    'Each group lists its inputs a row at a time: caption, live reading, reference box, Set
    'button; then the tolerance box (±) and the group's default and set-all buttons.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox : Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox : Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox : Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ComboBox5 = New System.Windows.Forms.ComboBox

        Dim nuds As System.Windows.Forms.NumericUpDown() = New System.Windows.Forms.NumericUpDown(24) {}
        For i As Integer = 1 To 24
            nuds(i) = New System.Windows.Forms.NumericUpDown
            nuds(i).Name = "NumericUpDown" & i
        Next
        Me.NumericUpDown1 = nuds(1) : Me.NumericUpDown2 = nuds(2) : Me.NumericUpDown3 = nuds(3)
        Me.NumericUpDown4 = nuds(4) : Me.NumericUpDown5 = nuds(5) : Me.NumericUpDown6 = nuds(6)
        Me.NumericUpDown7 = nuds(7) : Me.NumericUpDown8 = nuds(8) : Me.NumericUpDown9 = nuds(9)
        Me.NumericUpDown10 = nuds(10) : Me.NumericUpDown11 = nuds(11) : Me.NumericUpDown12 = nuds(12)
        Me.NumericUpDown13 = nuds(13) : Me.NumericUpDown14 = nuds(14) : Me.NumericUpDown15 = nuds(15)
        Me.NumericUpDown16 = nuds(16) : Me.NumericUpDown17 = nuds(17) : Me.NumericUpDown18 = nuds(18)
        Me.NumericUpDown19 = nuds(19) : Me.NumericUpDown20 = nuds(20) : Me.NumericUpDown21 = nuds(21)
        Me.NumericUpDown22 = nuds(22) : Me.NumericUpDown23 = nuds(23) : Me.NumericUpDown24 = nuds(24)

        Dim btns As System.Windows.Forms.Button() = New System.Windows.Forms.Button(50) {}
        For Each i As Integer In New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 27, 28, 29, 30, 32, 33, 49, 50}
            btns(i) = New System.Windows.Forms.Button
            btns(i).Name = "Button" & i
            btns(i).UseVisualStyleBackColor = True
        Next
        Me.Button1 = btns(1) : Me.Button2 = btns(2) : Me.Button3 = btns(3) : Me.Button4 = btns(4)
        Me.Button5 = btns(5) : Me.Button6 = btns(6) : Me.Button7 = btns(7) : Me.Button8 = btns(8)
        Me.Button9 = btns(9) : Me.Button10 = btns(10) : Me.Button11 = btns(11) : Me.Button12 = btns(12)
        Me.Button13 = btns(13) : Me.Button14 = btns(14) : Me.Button15 = btns(15) : Me.Button16 = btns(16)
        Me.Button17 = btns(17) : Me.Button18 = btns(18) : Me.Button19 = btns(19) : Me.Button20 = btns(20)
        Me.Button21 = btns(21) : Me.Button22 = btns(22) : Me.Button23 = btns(23) : Me.Button24 = btns(24)
        Me.Button27 = btns(27) : Me.Button28 = btns(28) : Me.Button29 = btns(29) : Me.Button30 = btns(30)
        Me.Button32 = btns(32) : Me.Button33 = btns(33) : Me.Button49 = btns(49) : Me.Button50 = btns(50)

        Dim lbls As System.Windows.Forms.Label() = New System.Windows.Forms.Label(40) {}
        For i As Integer = 7 To 40
            lbls(i) = New System.Windows.Forms.Label
            lbls(i).Name = "Label" & i
            lbls(i).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Next
        Me.Label7 = lbls(7) : Me.Label9 = lbls(9) : Me.Label11 = lbls(11) : Me.Label13 = lbls(13)
        Me.Label15 = lbls(15) : Me.Label17 = lbls(17) : Me.Label19 = lbls(19) : Me.Label20 = lbls(20)
        Me.Label21 = lbls(21) : Me.Label22 = lbls(22) : Me.Label23 = lbls(23) : Me.Label24 = lbls(24)
        Me.Label25 = lbls(25) : Me.Label26 = lbls(26) : Me.Label27 = lbls(27) : Me.Label28 = lbls(28)
        Me.Label29 = lbls(29) : Me.Label30 = lbls(30) : Me.Label31 = lbls(31) : Me.Label32 = lbls(32)
        Me.Label33 = lbls(33) : Me.Label34 = lbls(34) : Me.Label35 = lbls(35) : Me.Label36 = lbls(36)
        Me.Label37 = lbls(37) : Me.Label38 = lbls(38) : Me.Label39 = lbls(39) : Me.Label40 = lbls(40)

        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Reference boxes: voltages in volts, currents in amperes, sensors and DC in tenths
        '
        For Each i As Integer In New Integer() {1, 2, 3, 4, 5, 6}
            SetNud(nuds(i), 0, 1000)
        Next
        For Each i As Integer In New Integer() {7, 8, 9}
            SetNud(nuds(i), 1, 6000)
        Next
        For Each i As Integer In New Integer() {10, 11, 18, 20, 22, 23, 24}
            SetNud(nuds(i), 1, 6000)
        Next
        For Each i As Integer In New Integer() {12, 13, 14, 15, 16, 17, 19, 21}
            SetNud(nuds(i), 1, 1000)
        Next
        '
        'GroupBox2 (mains voltage)
        '
        Place(Me.GroupBox2, Me.Panel1, 4, 4, 250, 175)
        Row(Me.GroupBox2, 20, Caption("A"), Nothing, Me.NumericUpDown1, Me.Button1)
        Row(Me.GroupBox2, 48, Caption("B"), Nothing, Me.NumericUpDown2, Me.Button2)
        Row(Me.GroupBox2, 76, Caption("C"), Nothing, Me.NumericUpDown3, Me.Button3)
        Row(Me.GroupBox2, 104, Caption("±"), Nothing, Me.NumericUpDown12, Nothing)
        Place(Me.Button28, Me.GroupBox2, 8, 136, 85, 25)
        Place(Me.Button20, Me.GroupBox2, 157, 136, 85, 25)
        '
        'GroupBox3 (generator voltage)
        '
        Place(Me.GroupBox3, Me.Panel1, 258, 4, 250, 175)
        Row(Me.GroupBox3, 20, Caption("A"), Me.Label11, Me.NumericUpDown6, Me.Button6)
        Row(Me.GroupBox3, 48, Caption("B"), Me.Label9, Me.NumericUpDown5, Me.Button5)
        Row(Me.GroupBox3, 76, Caption("C"), Me.Label7, Me.NumericUpDown4, Me.Button4)
        Row(Me.GroupBox3, 104, Caption("±"), Nothing, Me.NumericUpDown16, Nothing)
        Place(Me.Button29, Me.GroupBox3, 8, 136, 85, 25)
        Place(Me.Button21, Me.GroupBox3, 157, 136, 85, 25)
        '
        'GroupBox4 (load current)
        '
        Place(Me.GroupBox4, Me.Panel1, 512, 4, 250, 175)
        Row(Me.GroupBox4, 20, Caption("A"), Me.Label17, Me.NumericUpDown9, Me.Button9)
        Row(Me.GroupBox4, 48, Caption("B"), Me.Label15, Me.NumericUpDown8, Me.Button8)
        Row(Me.GroupBox4, 76, Caption("C"), Me.Label13, Me.NumericUpDown7, Me.Button7)
        Row(Me.GroupBox4, 104, Caption("±"), Nothing, Me.NumericUpDown13, Nothing)
        Place(Me.Button30, Me.GroupBox4, 8, 136, 85, 25)
        Place(Me.Button22, Me.GroupBox4, 157, 136, 85, 25)
        '
        'GroupBox7 (sensors 1 to 7, then the common-end reading and its coefficient)
        '
        Place(Me.GroupBox7, Me.Panel1, 4, 183, 250, 340)
        Row(Me.GroupBox7, 20, Me.Label23, Me.Label24, Me.NumericUpDown18, Me.Button12)
        Row(Me.GroupBox7, 48, Me.Label20, Me.Label19, Me.NumericUpDown10, Me.Button10)
        Row(Me.GroupBox7, 76, Me.Label22, Me.Label21, Me.NumericUpDown11, Me.Button11)
        Row(Me.GroupBox7, 104, Me.Label32, Me.Label31, Me.NumericUpDown20, Me.Button14)
        Row(Me.GroupBox7, 132, Me.Label34, Me.Label33, Me.NumericUpDown22, Me.Button17)
        Row(Me.GroupBox7, 160, Me.Label36, Me.Label35, Me.NumericUpDown23, Me.Button18)
        Row(Me.GroupBox7, 188, Me.Label40, Me.Label39, Me.NumericUpDown24, Me.Button23)
        Row(Me.GroupBox7, 216, Caption("±"), Nothing, Me.NumericUpDown14, Nothing)
        Place(Me.Button33, Me.GroupBox7, 8, 246, 85, 25)
        Place(Me.Button27, Me.GroupBox7, 157, 246, 85, 25)
        Place(Me.Button49, Me.GroupBox7, 8, 278, 234, 25)
        Place(Me.Label27, Me.GroupBox7, 68, 308, 50, 21)
        Place(Me.Label28, Me.GroupBox7, 120, 308, 50, 21)
        '
        'GroupBox6 (battery, D+ and battery pack voltage)
        '
        Place(Me.GroupBox6, Me.Panel1, 258, 183, 250, 175)
        Row(Me.GroupBox6, 20, Me.Label30, Me.Label29, Me.NumericUpDown15, Me.Button15)
        Row(Me.GroupBox6, 48, Me.Label38, Me.Label37, Me.NumericUpDown19, Me.Button19)
        Row(Me.GroupBox6, 76, Me.Label25, Me.Label26, Me.NumericUpDown21, Me.Button13)
        Row(Me.GroupBox6, 104, Caption("±"), Nothing, Me.NumericUpDown17, Nothing)
        Place(Me.Button32, Me.GroupBox6, 8, 136, 85, 25)
        Place(Me.Button24, Me.GroupBox6, 157, 136, 85, 25)
        '
        'GroupBox1 (module type)
        '
        Place(Me.GroupBox1, Me.Panel1, 512, 183, 250, 60)
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Name = "ComboBox5"
        Place(Me.ComboBox5, Me.GroupBox1, 8, 22, 170, 21)
        Place(Me.Button16, Me.GroupBox1, 186, 20, 56, 25)
        '
        'Button50
        '
        Place(Me.Button50, Me.Panel1, 512, 251, 250, 25)
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(766, 527)
        '
        'Frm_Calibrate_VoltCurrent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 527)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Calibrate_VoltCurrent"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private Shared Sub SetNud(ByVal nud As System.Windows.Forms.NumericUpDown, ByVal decimals As Integer, ByVal max As Decimal)
        nud.DecimalPlaces = decimals
        nud.Increment = If(decimals = 0, 1D, 0.1D)
        nud.Maximum = max
    End Sub

    Private Shared Function Caption(ByVal text As String) As System.Windows.Forms.Label
        Caption = New System.Windows.Forms.Label
        Caption.Text = text
        Caption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    End Function

    Private Shared Sub Place(ByVal c As System.Windows.Forms.Control, ByVal parent As System.Windows.Forms.Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        c.Location = New System.Drawing.Point(x, y)
        c.Size = New System.Drawing.Size(w, h)
        parent.Controls.Add(c)
    End Sub

    'One input row: caption at the left, live reading, reference box and its Set button.
    Private Shared Sub Row(ByVal g As System.Windows.Forms.Control, ByVal y As Integer, ByVal cap As System.Windows.Forms.Label, ByVal reading As System.Windows.Forms.Label, ByVal nud As System.Windows.Forms.NumericUpDown, ByVal btn As System.Windows.Forms.Button)
        Place(cap, g, 8, y + 2, 60, 21)
        If reading IsNot Nothing Then Place(reading, g, 68, y + 2, 50, 21)
        Place(nud, g, 120, y + 2, 66, 21)
        If btn IsNot Nothing Then Place(btn, g, 190, y, 52, 25)
    End Sub

End Class
