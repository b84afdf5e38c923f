<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_GenStatus
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Builds the page in code: Panel1 holds the groups in three columns, each group a list of rows
    ''' of a caption Label and its value Label or light PictureBox.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        For Each f As System.Reflection.FieldInfo In GetType(Frm_GenStatus).GetFields(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.DeclaredOnly)
            If f.GetValue(Me) Is Nothing AndAlso (f.FieldType Is GetType(Label) OrElse f.FieldType Is GetType(GroupBox) OrElse f.FieldType Is GetType(PictureBox)) Then
                Dim c As Control = CType(Activator.CreateInstance(f.FieldType), Control)
                c.Name = f.Name.TrimStart("_"c)
                ' WithEvents fields are set through their property, so the Handles clauses attach.
                Dim p As System.Reflection.PropertyInfo = GetType(Frm_GenStatus).GetProperty(c.Name, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public)
                If p IsNot Nothing Then p.SetValue(Me, c, Nothing) Else f.SetValue(Me, c)
            End If
        Next
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Size = New System.Drawing.Size(960, 560)
        Me.Panel1.Name = "Panel1"
        ' Column 1: status and remote buttons, engine, sensors.
        Group(Me.GroupBox4, 0, 0, 300, 212, {Me.Label16, Me.PictureBox1, Me.Label17, Me.PictureBox2, Me.Label36, Me.PictureBox3, _
              Me.Label18, Me.PictureBox4, Me.Label41, Me.PictureBox5, Me.Label51, Me.PictureBox6})
        Dim btn() As PictureBox = {Me.PictureBox25, Me.PictureBox28, Me.PictureBox26, Me.PictureBox27, Me.PictureBox12, Me.PictureBox23}
        For i As Integer = 0 To btn.Length - 1
            btn(i).Location = New System.Drawing.Point(10 + i * 46, 164)
            btn(i).Size = New System.Drawing.Size(40, 40)
            btn(i).SizeMode = PictureBoxSizeMode.CenterImage
            btn(i).BorderStyle = BorderStyle.FixedSingle
            Me.GroupBox4.Controls.Add(btn(i))
        Next
        Group(Me.GroupBox2, 0, 217, 300, 120, {Me.Label110, Me.Label120, Me.Label113, Me.Label121, Me.Label114, Me.Label122, Me.Label44, Me.Label123})
        Group(Me.GroupBox1, 0, 342, 300, 196, {Me.Label27, Me.Label124, Me.Label28, Me.Label125, Me.Label29, Me.Label126, Me.Label47, Me.Label127, _
              Me.Label60, Me.Label128, Me.Label59, Me.Label129, Me.Label58, Me.Label130})
        ' Column 2: more engine info, alarms.
        Group(Me.GroupBox11, 320, 0, 300, 270, {Me.Label104, Me.Label1, Me.Label105, Me.Label2, Me.Label107, Me.Label6, Me.Label109, Me.Label4, _
              Me.Label108, Me.Label5, Me.Label37, Me.Label38, Me.Label106, Me.Label3, Me.Label39, Me.Label40, Me.Label112, Me.Label7, Me.Label111, Me.Label8})
        Group(Me.GroupBox13, 320, 275, 300, 245, {Me.Label43, Me.PictureBox7, Me.Label46, Me.PictureBox8, Me.Label50, Me.PictureBox9, Me.Label49, Me.PictureBox10})
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Location = New System.Drawing.Point(10, 120)
        Me.ListBox1.Size = New System.Drawing.Size(280, 115)
        Me.GroupBox13.Controls.Add(Me.ListBox1)
        ' Column 3: inputs, outputs, maintenance, accumulation, module.
        Group(Me.GroupBox17, 640, 0, 150, 200, {Me.Label56, Me.PictureBox11, Me.Label66, Me.PictureBox13, Me.Label55, Me.PictureBox14, Me.Label54, Me.PictureBox15, _
              Me.Label53, Me.PictureBox16, Me.Label31, Me.PictureBox17, Me.Label19, Me.PictureBox18})
        Group(Me.GroupBox16, 795, 0, 165, 250, {Me.Label42, Me.PictureBox19, Me.Label21, Me.PictureBox20, Me.Label22, Me.PictureBox21, Me.Label23, Me.PictureBox22, _
              Me.Label35, Me.PictureBox24, Me.Label63, Me.PictureBox29, Me.Label62, Me.PictureBox30, Me.Label25, Me.PictureBox31, Me.Label26, Me.PictureBox32})
        Group(Me.GroupBox3, 640, 255, 320, 45, {Me.Label131, Me.Label132})
        Group(Me.GroupBox8, 640, 305, 320, 70, {Me.Label93, Me.Label133, Me.Label94, Me.Label134})
        Group(Me.GroupBox9, 640, 380, 320, 140, {Me.Label117, Me.Label135, Me.Label119, Me.Label136, Me.Label12, Me.Label137, Me.Label13, Me.Label138, Me.Label14, Me.Label139})
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Frm_GenStatus
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 580)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_GenStatus"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>Places the group and its rows (caption, value) at 24 pixels a row.</summary>
    Private Sub Group(ByVal gb As GroupBox, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal rows() As Control)
        gb.Location = New System.Drawing.Point(x, y)
        gb.Size = New System.Drawing.Size(w, h)
        For i As Integer = 0 To rows.Length - 1 Step 2
            Dim top As Integer = 18 + (i \ 2) * 24
            rows(i).Location = New System.Drawing.Point(8, top + 3)
            rows(i).Size = New System.Drawing.Size(w \ 2 - 4, 18)
            If TypeOf rows(i + 1) Is PictureBox Then
                rows(i + 1).Location = New System.Drawing.Point(w - 34, top)
                rows(i + 1).Size = New System.Drawing.Size(24, 22)
                CType(rows(i + 1), PictureBox).SizeMode = PictureBoxSizeMode.Zoom
            Else
                rows(i + 1).Location = New System.Drawing.Point(w \ 2 + 4, top + 3)
                rows(i + 1).Size = New System.Drawing.Size(w \ 2 - 12, 18)
                CType(rows(i + 1), Label).TextAlign = ContentAlignment.MiddleRight
            End If
            gb.Controls.Add(rows(i))
            gb.Controls.Add(rows(i + 1))
        Next
        Me.Panel1.Controls.Add(gb)
    End Sub

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox12, PictureBox23, PictureBox25, PictureBox26, PictureBox27, PictureBox28 As System.Windows.Forms.PictureBox
    ''' <summary>Lights: 1–6 the modes, 7–10 the alarms, 11 and 13–18 the inputs, 19–22, 24 and 29–32 the outputs.</summary>
    Friend PictureBox1, PictureBox2, PictureBox3, PictureBox4, PictureBox5, PictureBox6, PictureBox7, PictureBox8, PictureBox9, PictureBox10, _
        PictureBox11, PictureBox13, PictureBox14, PictureBox15, PictureBox16, PictureBox17, PictureBox18, _
        PictureBox19, PictureBox20, PictureBox21, PictureBox22, PictureBox24, PictureBox29, PictureBox30, PictureBox31, PictureBox32 As System.Windows.Forms.PictureBox
    Friend GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox8, GroupBox9, GroupBox11, GroupBox13, GroupBox16, GroupBox17 As System.Windows.Forms.GroupBox
    ''' <summary>Captions.</summary>
    Friend Label12, Label13, Label14, Label16, Label17, Label18, Label19, Label21, Label22, Label23, Label25, Label26, Label27, Label28, Label29, _
        Label31, Label35, Label36, Label37, Label39, Label41, Label42, Label43, Label44, Label46, Label47, Label49, Label50, Label51, Label53, _
        Label54, Label55, Label56, Label58, Label59, Label60, Label62, Label63, Label66, Label93, Label94, Label104, Label105, Label106, Label107, _
        Label108, Label109, Label110, Label111, Label112, Label113, Label114, Label117, Label119 As System.Windows.Forms.Label
    ''' <summary>Values: 1–8, 38, 40 the further engine values; 120–123 engine; 124–130 sensors; 131–132 maintenance; 133–134 accumulation; 135–139 module.</summary>
    Friend Label1, Label2, Label3, Label4, Label5, Label6, Label7, Label8, Label38, Label40, Label120, Label121, Label122, Label123, _
        Label124, Label125, Label126, Label127, Label128, Label129, Label130, Label131, Label132, Label133, Label134, Label135, Label136, Label137, Label138, Label139 As System.Windows.Forms.Label
End Class
