''' <summary>
''' Edits the target, response, stability, gain and dead-band settings of two valves, labelled Feed
''' Valve and Supply Valve, plus a feedback-parameter choice for each, all held in entries of
''' Define_6100N.BigConfig_UserOutput_2650.ConfigList. ReadValue copies those entries into the
''' controls, and WriteValue copies the controls back as UShort values. The shared ConfigList is
''' therefore the state the form exchanges with the rest of the program. Load fills both combo
''' boxes, sets captions through Linguister, then reads. Whenever the form is re-enabled,
''' Define_6100N.ReadValueFlag decides whether it refreshes from the list or saves into it, and
''' closing the form always saves.
''' </summary>
Public Class Frm_Valve
   
    ''' <summary>
    ''' This fires on both enabling and disabling, but acts only when the form becomes enabled. A
    ''' set ReadValueFlag reloads the controls from ConfigList; a clear flag pushes the current
    ''' control values into it.
    ''' </summary>
    Private Sub Frm_Valve_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If Define_6100N.ReadValueFlag Then ReadValue() Else WriteValue()
        End If
    End Sub
    ''' <summary>
    ''' Closing writes whatever the controls hold, so edits reach ConfigList without a separate save
    ''' step.
    ''' </summary>
    Private Sub Frm_Valve_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub
    Private Sub Frm_Valve_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The combo boxes must be filled before ReadValue runs, because assigning SelectedIndex to
        ' a position with no item throws and lands in ReadValue's catch.
        Call Common_6100N.AddComboItem(ComboBox1, ParaSet_6100N.Str_Instrument_C, ParaSet_6100N.Str_Instrument_TW, ParaSet_6100N.Str_Instrument_E)
        Call Common_6100N.AddComboItem(ComboBox2, ParaSet_6100N.Str_Instrument_C, ParaSet_6100N.Str_Instrument_TW, ParaSet_6100N.Str_Instrument_E)
        Call Linguister()
        Call ReadValue()
    End Sub

#Region "Read/Write Parameters"
    Private Sub ReadValue()
        ' One failing assignment skips every later one. Controls set before it show the new
        ' values, and the rest keep their old ones, with a single message box for the whole batch.
        Try
            ComboBox1.SelectedIndex = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀反馈参数).IndataValue
            EditConfig_1.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀目标值).IndataValue
            EditConfig_2.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀响应).IndataValue
            EditConfig_3.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀稳定度).IndataValue
            EditConfig_4.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀增益).IndataValue
            EditConfig_5.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀不工作区).IndataValue

            ComboBox2.SelectedIndex = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀反馈参数).IndataValue
            ' The supply-valve controls are paired out of numeric order: EditConfig_10 is target,
            ' 9 is response, 6 is stability, 8 is gain and 7 is dead band. WriteValue uses the
            ' same pairing, so change both together.
            EditConfig_10.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀目标值).IndataValue
            EditConfig_9.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀响应).IndataValue
            EditConfig_6.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀稳定度).IndataValue
            EditConfig_8.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀增益).IndataValue
            EditConfig_7.CValue = Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀不工作区).IndataValue
        Catch ex As Exception
            MsgBox(Me.Text & " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub
    Private Sub WriteValue()
        Try
            ' CUShort accepts only 0 to 65535. A combo box with nothing selected gives
            ' SelectedIndex -1, and CUShort(-1) throws OverflowException. Control then jumps to
            ' the catch, and any entries written above stay overwritten.
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀反馈参数).IndataValue = CUShort(ComboBox1.SelectedIndex)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀目标值).IndataValue = CUShort(EditConfig_1.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀响应).IndataValue = CUShort(EditConfig_2.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀稳定度).IndataValue = CUShort(EditConfig_3.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀增益).IndataValue = CUShort(EditConfig_4.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.进水阀不工作区).IndataValue = CUShort(EditConfig_5.CValue)

            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀反馈参数).IndataValue = CUShort(ComboBox2.SelectedIndex)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀目标值).IndataValue = CUShort(EditConfig_10.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀响应).IndataValue = CUShort(EditConfig_9.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀稳定度).IndataValue = CUShort(EditConfig_6.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀增益).IndataValue = CUShort(EditConfig_8.CValue)
            Define_6100N.BigConfig_UserOutput_2650.ConfigList(Config_UserOutput_2650.供水阀不工作区).IndataValue = CUShort(EditConfig_7.CValue)
        Catch ex As Exception
            MsgBox(Me.Text & " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub
#End Region

    Public Sub Linguister()
        ' Only the two Chinese settings get Chinese captions; any other language value falls
        ' through to English. Being Public, this can be called again from outside the form to
        ' relabel it.
        If SmartGen.Common.Language = SmartGen.Common._Language.Simp_Chinese Then
            Label4.Text = "反馈参数选择"
            EditConfig_1.CName = "进水阀目标值"
            EditConfig_2.CName = "进水阀响应"
            EditConfig_3.CName = "进水阀稳定度"
            EditConfig_4.CName = "进水阀增益"
            EditConfig_5.CName = "进水阀不工作区"

            Label1.Text = "反馈参数选择"
            EditConfig_10.CName = "供水阀目标值"
            EditConfig_9.CName = "供水阀响应"
            EditConfig_6.CName = "供水阀稳定度"
            EditConfig_8.CName = "供水阀增益"
            EditConfig_7.CName = "供水阀不工作区"

            GroupBox1.Text = "进水阀"
            GroupBox2.Text = "供水阀"
        ElseIf SmartGen.Common.Language = SmartGen.Common._Language.Trad_Chinese Then
            Label4.Text = "反饋參數選擇"
            EditConfig_1.CName = "進水閥目標值"
            EditConfig_2.CName = "進水閥響應"
            EditConfig_3.CName = "進水閥穩定度"
            EditConfig_4.CName = "進水閥增益"
            EditConfig_5.CName = "進水閥不工作區"

            Label1.Text = "反饋參數選擇"
            EditConfig_10.CName = "供水閥目標值"
            EditConfig_9.CName = "供水閥響應"
            EditConfig_6.CName = "供水閥穩定度"
            EditConfig_8.CName = "供水閥增益"
            EditConfig_7.CName = "供水閥不工作區"

            GroupBox1.Text = "進水閥"
            GroupBox2.Text = "供水閥"
        Else
            ' The English captions reuse the same names in both groups, so the GroupBox titles are
            ' what tell the two valves apart.
            Label4.Text = "Parameter Select"
            EditConfig_1.CName = "Target"
            EditConfig_2.CName = "Response"
            EditConfig_3.CName = "Stability"
            EditConfig_4.CName = "Gain"
            EditConfig_5.CName = "Dead Band"

            Label1.Text = "Parameter Select"
            EditConfig_10.CName = "Target"
            EditConfig_9.CName = "Response"
            EditConfig_6.CName = "Stability"
            EditConfig_8.CName = "Gain"
            EditConfig_7.CName = "Dead Band"

            GroupBox1.Text = "Feed Valve"
            GroupBox2.Text = "Supply Valve"
        End If
    End Sub
End Class
