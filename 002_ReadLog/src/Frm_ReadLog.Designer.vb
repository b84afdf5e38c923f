<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ReadLog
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 下面的过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ReadLog))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.简体中文ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.繁体中文ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lstData = New System.Windows.Forms.ListBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.AxTChart1 = New AxTeeChart.AxTChart()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_kbc2 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.lbl_dl_A = New System.Windows.Forms.Label()
        Me.lbl_cdjDY = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lbl_fd_UCA = New System.Windows.Forms.Label()
        Me.lbl_kbc1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lbl_Kvar = New System.Windows.Forms.Label()
        Me.lbl_fd_HZ = New System.Windows.Forms.Label()
        Me.lbl_dcDY = New System.Windows.Forms.Label()
        Me.lbl_sd_UB = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lbl_fd_UBC = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbl_Level = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lbl_KW = New System.Windows.Forms.Label()
        Me.lbl_fd_UC = New System.Windows.Forms.Label()
        Me.lbl_speed = New System.Windows.Forms.Label()
        Me.lbl_sd_UA = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lbl_fd_UAB = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_Oil = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbl_dl_C = New System.Windows.Forms.Label()
        Me.lbl_fd_UB = New System.Windows.Forms.Label()
        Me.lbl_PF = New System.Windows.Forms.Label()
        Me.lbl_sd_UCA = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lbl_sd_HZ = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label502 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_Temp = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lbl_dl_B = New System.Windows.Forms.Label()
        Me.lbl_fd_UA = New System.Windows.Forms.Label()
        Me.lbl_KV = New System.Windows.Forms.Label()
        Me.lbl_sd_UBC = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lbl_sd_UC = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label501 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_sd_UAB = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.ListBox5 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.AxTChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripSeparator2, Me.ToolStripButton7, Me.ToolStripSeparator3, Me.ToolStripLabel1})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButton1
        '
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.简体中文ToolStripMenuItem, Me.EnglishToolStripMenuItem, Me.繁体中文ToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        '简体中文ToolStripMenuItem
        '
        Me.简体中文ToolStripMenuItem.Name = "简体中文ToolStripMenuItem"
        resources.ApplyResources(Me.简体中文ToolStripMenuItem, "简体中文ToolStripMenuItem")
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        '
        '繁体中文ToolStripMenuItem
        '
        Me.繁体中文ToolStripMenuItem.Name = "繁体中文ToolStripMenuItem"
        resources.ApplyResources(Me.繁体中文ToolStripMenuItem, "繁体中文ToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton7
        '
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'lstData
        '
        Me.lstData.FormattingEnabled = True
        resources.ApplyResources(Me.lstData, "lstData")
        Me.lstData.Name = "lstData"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.SystemColors.Window
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.List
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'AxTChart1
        '
        resources.ApplyResources(Me.AxTChart1, "AxTChart1")
        Me.AxTChart1.Name = "AxTChart1"
        Me.AxTChart1.OcxState = CType(resources.GetObject("AxTChart1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbl_kbc2)
        Me.GroupBox1.Controls.Add(Me.Label57)
        Me.GroupBox1.Controls.Add(Me.lbl_dl_A)
        Me.GroupBox1.Controls.Add(Me.lbl_cdjDY)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.lbl_fd_UCA)
        Me.GroupBox1.Controls.Add(Me.lbl_kbc1)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.lbl_Kvar)
        Me.GroupBox1.Controls.Add(Me.lbl_fd_HZ)
        Me.GroupBox1.Controls.Add(Me.lbl_dcDY)
        Me.GroupBox1.Controls.Add(Me.lbl_sd_UB)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.lbl_fd_UBC)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lbl_Level)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.lbl_KW)
        Me.GroupBox1.Controls.Add(Me.lbl_fd_UC)
        Me.GroupBox1.Controls.Add(Me.lbl_speed)
        Me.GroupBox1.Controls.Add(Me.lbl_sd_UA)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.lbl_fd_UAB)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lbl_Oil)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.lbl_dl_C)
        Me.GroupBox1.Controls.Add(Me.lbl_fd_UB)
        Me.GroupBox1.Controls.Add(Me.lbl_PF)
        Me.GroupBox1.Controls.Add(Me.lbl_sd_UCA)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.lbl_sd_HZ)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label502)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbl_Temp)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.lbl_dl_B)
        Me.GroupBox1.Controls.Add(Me.lbl_fd_UA)
        Me.GroupBox1.Controls.Add(Me.lbl_KV)
        Me.GroupBox1.Controls.Add(Me.lbl_sd_UBC)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.lbl_sd_UC)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label501)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lbl_sd_UAB)
        Me.GroupBox1.Controls.Add(Me.lblTime)
        Me.GroupBox1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lbl_kbc2
        '
        resources.ApplyResources(Me.lbl_kbc2, "lbl_kbc2")
        Me.lbl_kbc2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_kbc2.ForeColor = System.Drawing.Color.White
        Me.lbl_kbc2.Name = "lbl_kbc2"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Name = "Label57"
        '
        'lbl_dl_A
        '
        resources.ApplyResources(Me.lbl_dl_A, "lbl_dl_A")
        Me.lbl_dl_A.BackColor = System.Drawing.Color.Transparent
        Me.lbl_dl_A.ForeColor = System.Drawing.Color.White
        Me.lbl_dl_A.Name = "lbl_dl_A"
        '
        'lbl_cdjDY
        '
        resources.ApplyResources(Me.lbl_cdjDY, "lbl_cdjDY")
        Me.lbl_cdjDY.BackColor = System.Drawing.Color.Transparent
        Me.lbl_cdjDY.ForeColor = System.Drawing.Color.White
        Me.lbl_cdjDY.Name = "lbl_cdjDY"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Name = "Label29"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Name = "Label55"
        '
        'lbl_fd_UCA
        '
        resources.ApplyResources(Me.lbl_fd_UCA, "lbl_fd_UCA")
        Me.lbl_fd_UCA.BackColor = System.Drawing.Color.Transparent
        Me.lbl_fd_UCA.ForeColor = System.Drawing.Color.White
        Me.lbl_fd_UCA.Name = "lbl_fd_UCA"
        '
        'lbl_kbc1
        '
        resources.ApplyResources(Me.lbl_kbc1, "lbl_kbc1")
        Me.lbl_kbc1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_kbc1.ForeColor = System.Drawing.Color.White
        Me.lbl_kbc1.Name = "lbl_kbc1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Name = "Label19"
        '
        'lbl_Kvar
        '
        resources.ApplyResources(Me.lbl_Kvar, "lbl_Kvar")
        Me.lbl_Kvar.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Kvar.ForeColor = System.Drawing.Color.White
        Me.lbl_Kvar.Name = "lbl_Kvar"
        '
        'lbl_fd_HZ
        '
        resources.ApplyResources(Me.lbl_fd_HZ, "lbl_fd_HZ")
        Me.lbl_fd_HZ.BackColor = System.Drawing.Color.Transparent
        Me.lbl_fd_HZ.ForeColor = System.Drawing.Color.White
        Me.lbl_fd_HZ.Name = "lbl_fd_HZ"
        '
        'lbl_dcDY
        '
        resources.ApplyResources(Me.lbl_dcDY, "lbl_dcDY")
        Me.lbl_dcDY.BackColor = System.Drawing.Color.Transparent
        Me.lbl_dcDY.ForeColor = System.Drawing.Color.White
        Me.lbl_dcDY.Name = "lbl_dcDY"
        '
        'lbl_sd_UB
        '
        resources.ApplyResources(Me.lbl_sd_UB, "lbl_sd_UB")
        Me.lbl_sd_UB.BackColor = System.Drawing.Color.Transparent
        Me.lbl_sd_UB.ForeColor = System.Drawing.Color.White
        Me.lbl_sd_UB.Name = "lbl_sd_UB"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.ForeColor = System.Drawing.Color.White
        Me.Label51.Name = "Label51"
        '
        'lbl_fd_UBC
        '
        resources.ApplyResources(Me.lbl_fd_UBC, "lbl_fd_UBC")
        Me.lbl_fd_UBC.BackColor = System.Drawing.Color.Transparent
        Me.lbl_fd_UBC.ForeColor = System.Drawing.Color.White
        Me.lbl_fd_UBC.Name = "lbl_fd_UBC"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Name = "Label50"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Name = "Label27"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Name = "Label49"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'lbl_Level
        '
        resources.ApplyResources(Me.lbl_Level, "lbl_Level")
        Me.lbl_Level.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Level.ForeColor = System.Drawing.Color.White
        Me.lbl_Level.Name = "lbl_Level"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        '
        'lbl_KW
        '
        resources.ApplyResources(Me.lbl_KW, "lbl_KW")
        Me.lbl_KW.BackColor = System.Drawing.Color.Transparent
        Me.lbl_KW.ForeColor = System.Drawing.Color.White
        Me.lbl_KW.Name = "lbl_KW"
        '
        'lbl_fd_UC
        '
        resources.ApplyResources(Me.lbl_fd_UC, "lbl_fd_UC")
        Me.lbl_fd_UC.BackColor = System.Drawing.Color.Transparent
        Me.lbl_fd_UC.ForeColor = System.Drawing.Color.White
        Me.lbl_fd_UC.Name = "lbl_fd_UC"
        '
        'lbl_speed
        '
        resources.ApplyResources(Me.lbl_speed, "lbl_speed")
        Me.lbl_speed.BackColor = System.Drawing.Color.Transparent
        Me.lbl_speed.ForeColor = System.Drawing.Color.White
        Me.lbl_speed.Name = "lbl_speed"
        '
        'lbl_sd_UA
        '
        resources.ApplyResources(Me.lbl_sd_UA, "lbl_sd_UA")
        Me.lbl_sd_UA.BackColor = System.Drawing.Color.Transparent
        Me.lbl_sd_UA.ForeColor = System.Drawing.Color.White
        Me.lbl_sd_UA.Name = "lbl_sd_UA"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Name = "Label45"
        '
        'lbl_fd_UAB
        '
        resources.ApplyResources(Me.lbl_fd_UAB, "lbl_fd_UAB")
        Me.lbl_fd_UAB.BackColor = System.Drawing.Color.Transparent
        Me.lbl_fd_UAB.ForeColor = System.Drawing.Color.White
        Me.lbl_fd_UAB.Name = "lbl_fd_UAB"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Name = "Label44"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Name = "Label25"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Name = "Label43"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'lbl_Oil
        '
        resources.ApplyResources(Me.lbl_Oil, "lbl_Oil")
        Me.lbl_Oil.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Oil.ForeColor = System.Drawing.Color.White
        Me.lbl_Oil.Name = "lbl_Oil"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Name = "Label15"
        '
        'lbl_dl_C
        '
        resources.ApplyResources(Me.lbl_dl_C, "lbl_dl_C")
        Me.lbl_dl_C.BackColor = System.Drawing.Color.Transparent
        Me.lbl_dl_C.ForeColor = System.Drawing.Color.White
        Me.lbl_dl_C.Name = "lbl_dl_C"
        '
        'lbl_fd_UB
        '
        resources.ApplyResources(Me.lbl_fd_UB, "lbl_fd_UB")
        Me.lbl_fd_UB.BackColor = System.Drawing.Color.Transparent
        Me.lbl_fd_UB.ForeColor = System.Drawing.Color.White
        Me.lbl_fd_UB.Name = "lbl_fd_UB"
        '
        'lbl_PF
        '
        resources.ApplyResources(Me.lbl_PF, "lbl_PF")
        Me.lbl_PF.BackColor = System.Drawing.Color.Transparent
        Me.lbl_PF.ForeColor = System.Drawing.Color.White
        Me.lbl_PF.Name = "lbl_PF"
        '
        'lbl_sd_UCA
        '
        resources.ApplyResources(Me.lbl_sd_UCA, "lbl_sd_UCA")
        Me.lbl_sd_UCA.BackColor = System.Drawing.Color.Transparent
        Me.lbl_sd_UCA.ForeColor = System.Drawing.Color.White
        Me.lbl_sd_UCA.Name = "lbl_sd_UCA"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Name = "Label39"
        '
        'lbl_sd_HZ
        '
        resources.ApplyResources(Me.lbl_sd_HZ, "lbl_sd_HZ")
        Me.lbl_sd_HZ.BackColor = System.Drawing.Color.Transparent
        Me.lbl_sd_HZ.ForeColor = System.Drawing.Color.White
        Me.lbl_sd_HZ.Name = "lbl_sd_HZ"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Name = "Label38"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Name = "Label23"
        '
        'Label502
        '
        resources.ApplyResources(Me.Label502, "Label502")
        Me.Label502.BackColor = System.Drawing.Color.Transparent
        Me.Label502.ForeColor = System.Drawing.Color.White
        Me.Label502.Name = "Label502"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'lbl_Temp
        '
        resources.ApplyResources(Me.lbl_Temp, "lbl_Temp")
        Me.lbl_Temp.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Temp.ForeColor = System.Drawing.Color.White
        Me.lbl_Temp.Name = "lbl_Temp"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Name = "Label13"
        '
        'lbl_dl_B
        '
        resources.ApplyResources(Me.lbl_dl_B, "lbl_dl_B")
        Me.lbl_dl_B.BackColor = System.Drawing.Color.Transparent
        Me.lbl_dl_B.ForeColor = System.Drawing.Color.White
        Me.lbl_dl_B.Name = "lbl_dl_B"
        '
        'lbl_fd_UA
        '
        resources.ApplyResources(Me.lbl_fd_UA, "lbl_fd_UA")
        Me.lbl_fd_UA.BackColor = System.Drawing.Color.Transparent
        Me.lbl_fd_UA.ForeColor = System.Drawing.Color.White
        Me.lbl_fd_UA.Name = "lbl_fd_UA"
        '
        'lbl_KV
        '
        resources.ApplyResources(Me.lbl_KV, "lbl_KV")
        Me.lbl_KV.BackColor = System.Drawing.Color.Transparent
        Me.lbl_KV.ForeColor = System.Drawing.Color.White
        Me.lbl_KV.Name = "lbl_KV"
        '
        'lbl_sd_UBC
        '
        resources.ApplyResources(Me.lbl_sd_UBC, "lbl_sd_UBC")
        Me.lbl_sd_UBC.BackColor = System.Drawing.Color.Transparent
        Me.lbl_sd_UBC.ForeColor = System.Drawing.Color.White
        Me.lbl_sd_UBC.Name = "lbl_sd_UBC"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Name = "Label33"
        '
        'lbl_sd_UC
        '
        resources.ApplyResources(Me.lbl_sd_UC, "lbl_sd_UC")
        Me.lbl_sd_UC.BackColor = System.Drawing.Color.Transparent
        Me.lbl_sd_UC.ForeColor = System.Drawing.Color.White
        Me.lbl_sd_UC.Name = "lbl_sd_UC"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Name = "Label32"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Name = "Label21"
        '
        'Label501
        '
        resources.ApplyResources(Me.Label501, "Label501")
        Me.Label501.BackColor = System.Drawing.Color.Transparent
        Me.Label501.ForeColor = System.Drawing.Color.White
        Me.Label501.Name = "Label501"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Name = "Label11"
        '
        'lbl_sd_UAB
        '
        resources.ApplyResources(Me.lbl_sd_UAB, "lbl_sd_UAB")
        Me.lbl_sd_UAB.BackColor = System.Drawing.Color.Transparent
        Me.lbl_sd_UAB.ForeColor = System.Drawing.Color.White
        Me.lbl_sd_UAB.Name = "lbl_sd_UAB"
        '
        'lblTime
        '
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Name = "lblTime"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'GroupBox13
        '
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Controls.Add(Me.ListBox5)
        Me.GroupBox13.Controls.Add(Me.ListBox1)
        Me.GroupBox13.Controls.Add(Me.Label2)
        Me.GroupBox13.Controls.Add(Me.ListBox2)
        Me.GroupBox13.Controls.Add(Me.Label46)
        Me.GroupBox13.Controls.Add(Me.ListBox3)
        Me.GroupBox13.Controls.Add(Me.Label47)
        Me.GroupBox13.Controls.Add(Me.ListBox4)
        Me.GroupBox13.Controls.Add(Me.Label4)
        Me.GroupBox13.Controls.Add(Me.Label6)
        Me.GroupBox13.ForeColor = System.Drawing.Color.Red
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'ListBox5
        '
        resources.ApplyResources(Me.ListBox5, "ListBox5")
        Me.ListBox5.FormattingEnabled = True
        Me.ListBox5.Name = "ListBox5"
        '
        'ListBox1
        '
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Name = "ListBox1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Olive
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'ListBox2
        '
        resources.ApplyResources(Me.ListBox2, "ListBox2")
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Name = "ListBox2"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Yellow
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Name = "Label46"
        '
        'ListBox3
        '
        resources.ApplyResources(Me.ListBox3, "ListBox3")
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Name = "ListBox3"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.LimeGreen
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Name = "Label47"
        '
        'ListBox4
        '
        resources.ApplyResources(Me.ListBox4, "ListBox4")
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.Name = "ListBox4"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Red
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Purple
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'Frm_ReadLog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.Controls.Add(Me.lstData)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.AxTChart1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Frm_ReadLog"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.AxTChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lstData As System.Windows.Forms.ListBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents AxTChart1 As AxTeeChart.AxTChart
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 简体中文ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 繁体中文ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_sd_UAB As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_kbc2 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents lbl_dl_A As System.Windows.Forms.Label
    Friend WithEvents lbl_cdjDY As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents lbl_fd_UCA As System.Windows.Forms.Label
    Friend WithEvents lbl_kbc1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lbl_Kvar As System.Windows.Forms.Label
    Friend WithEvents lbl_fd_HZ As System.Windows.Forms.Label
    Friend WithEvents lbl_dcDY As System.Windows.Forms.Label
    Friend WithEvents lbl_sd_UB As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents lbl_fd_UBC As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lbl_KW As System.Windows.Forms.Label
    Friend WithEvents lbl_fd_UC As System.Windows.Forms.Label
    Friend WithEvents lbl_speed As System.Windows.Forms.Label
    Friend WithEvents lbl_sd_UA As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents lbl_fd_UAB As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_Oil As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lbl_dl_C As System.Windows.Forms.Label
    Friend WithEvents lbl_fd_UB As System.Windows.Forms.Label
    Friend WithEvents lbl_PF As System.Windows.Forms.Label
    Friend WithEvents lbl_sd_UCA As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lbl_sd_HZ As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label502 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Temp As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lbl_dl_B As System.Windows.Forms.Label
    Friend WithEvents lbl_fd_UA As System.Windows.Forms.Label
    Friend WithEvents lbl_KV As System.Windows.Forms.Label
    Friend WithEvents lbl_sd_UBC As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lbl_sd_UC As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label501 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
