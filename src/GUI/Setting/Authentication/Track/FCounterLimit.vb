Namespace GUI.Setting.Authentication.Track
''' <summary>
''' Sets the page limits of the selected accounts or of all: each ticked limit becomes the counter
''' value (or the limit as it was) plus the value entered, kept within 1 and the maximum. The
''' choices go back in the shared CResultCounterLimitSetting, which checks the input. The users'
''' dialog (User.FCounterLimit) is this one with the users' words and definitions.
''' </summary>
Public Class FCounterLimit

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    Private myResultCounterLimitSetting As CResultCounterLimitSetting
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                   ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting)
        Me.New(_ParameterInfo, _DeviceInfo, _ResultCounterLimitSetting, "Account", "accounts")
    End Sub

    ''' <summary>
    ''' The users' dialog (User.FCounterLimit) passes its words for the entries ("User", "users"),
    ''' which take the place of "Account" and "accounts" in the texts.
    ''' </summary>
    Protected Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                      ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting, _
                      ByVal strEntry As String, ByVal strEntries As String)
        InitializeComponent()
        Me.Text = Me.Text.Replace("Account", strEntry)
        rdoSelectedItem_Acs.Text = rdoSelectedItem_Acs.Text.Replace("accounts", strEntries)
        rdoAllItem_Acs.Text = rdoAllItem_Acs.Text.Replace("accounts", strEntries)
        chkSettingOffToOn_Acs.Text = chkSettingOffToOn_Acs.Text.Replace("accounts", strEntries)
        myInit(_ParameterInfo, _DeviceInfo, _ResultCounterLimitSetting)
    End Sub
#End Region

#Region "Initialize"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                       ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = _ResultCounterLimitSetting
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                          myParameterInfo.HelpFolderPath, True, False, True)
        With myResultCounterLimitSetting
            SetLimitControls(myResultCounterLimitSetting)

            ' The selected entries can be the target only when some are selected.
            rdoSelectedItem_Acs.Enabled = (.SelectedItemCount > 0)
            rdoSelectedItem_Acs.Text = rdoSelectedItem_Acs.Text & " (" & .SelectedItemCount.ToString & ")"
            If .Target = CResultCounterLimitSetting.TargetType.SelectedItem AndAlso .SelectedItemCount > 0 Then
                rdoSelectedItem_Acs.Checked = True
            Else
                rdoAllItem_Acs.Checked = True
            End If

            If .CalculationMethod = CResultCounterLimitSetting.CalculationMethodType.AddOriginalLimitValue Then
                rdoAddOriginalLimitValue_Acs.Checked = True
            Else
                rdoAddCounterValue_Acs.Checked = True
            End If

            ' The values of the last setting are offered again.
            SetValue(chkTotal_Acs, cmbTotal, .SettingValueTotal)
            SetValue(chkColor_Acs, cmbColor, .SettingValueColor)
            SetValue(chkBw_Acs, cmbBw, .SettingValueBw)
            chkSettingOffToOn_Acs.Checked = .SettingOffToOn
        End With
        SetEnabled()
    End Sub

    ''' <summary>
    ''' The ranges and input lengths come from the limits' definitions: the accounts' here, the
    ''' users' in User.FCounterLimit, which overrides this.
    ''' </summary>
    Protected Overridable Sub SetLimitControls(ByVal objResultCounterLimitSetting As CResultCounterLimitSetting)
        objResultCounterLimitSetting.SetControls(cmbTotal, chkTotal_Acs, lblTotalRange, cmbColor, chkColor_Acs, lblColorRange, _
                                                 cmbBw, chkBw_Acs, lblBwRange, Define.Validater.DefAuth_TrackSetting)
    End Sub

    ''' <summary>A value above 0 is set; -1 (none) leaves the limit unticked.</summary>
    Private Sub SetValue(ByVal chkTarget As CheckBox, ByVal cmbTarget As ComboBox, ByVal intValue As Integer)
        chkTarget.Checked = (intValue > 0)
        If intValue > 0 Then
            cmbTarget.Text = intValue.ToString
        End If
    End Sub

    ''' <summary>An unticked limit is given back as -1, which leaves it as it is.</summary>
    Private Function GetValue(ByVal chkTarget As CheckBox, ByVal cmbTarget As ComboBox) As Integer
        If chkTarget.Checked Then
            Return CInt(cmbTarget.Text)
        End If
        Return -1
    End Function

    Private Sub SetEnabled()
        cmbTotal.Enabled = chkTotal_Acs.Checked
        cmbColor.Enabled = chkColor_Acs.Checked
        cmbBw.Enabled = chkBw_Acs.Checked
    End Sub
#End Region

#Region "Event"
    Private Sub chkLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkTotal_Acs.CheckedChanged, chkColor_Acs.CheckedChanged, chkBw_Acs.CheckedChanged
        SetEnabled()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strMessage As String = myResultCounterLimitSetting.Varidator()
        If strMessage <> "" Then
            Select Case myResultCounterLimitSetting.ErrorPosition
                Case CResultCounterLimitSetting.ErrorPositionType.TotalChecked
                    chkTotal_Acs.Focus()
                Case CResultCounterLimitSetting.ErrorPositionType.TotalLimit
                    cmbTotal.Focus()
                Case CResultCounterLimitSetting.ErrorPositionType.ColorLimit
                    cmbColor.Focus()
                Case CResultCounterLimitSetting.ErrorPositionType.BwLimit
                    cmbBw.Focus()
            End Select
            myMessageBox.ShowErrorMsg(strMessage)
            Return
        End If

        With myResultCounterLimitSetting
            If rdoSelectedItem_Acs.Checked Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            If rdoAddOriginalLimitValue_Acs.Checked Then
                .CalculationMethod = CResultCounterLimitSetting.CalculationMethodType.AddOriginalLimitValue
            Else
                .CalculationMethod = CResultCounterLimitSetting.CalculationMethodType.AddCounterValue
            End If
            .SettingValueTotal = GetValue(chkTotal_Acs, cmbTotal)
            .SettingValueColor = GetValue(chkColor_Acs, cmbColor)
            .SettingValueBw = GetValue(chkBw_Acs, cmbBw)
            .SettingOffToOn = chkSettingOffToOn_Acs.Checked
        End With
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
