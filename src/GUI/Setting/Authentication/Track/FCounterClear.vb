Namespace GUI.Setting.Authentication.Track
''' <summary>
''' Asks whether to clear the counters of the selected accounts or of all; the choice goes back in
''' the shared CResultCounterLimitSetting (Target). The users' dialog (User.FCounterClear) is this one
''' with the users' words.
''' </summary>
Public Class FCounterClear

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myResultCounterLimitSetting As CResultCounterLimitSetting
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                   ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting)
        Me.New(_ParameterInfo, _DeviceInfo, _ResultCounterLimitSetting, "Account", "accounts")
    End Sub

    ''' <summary>
    ''' The users' dialog (User.FCounterClear) passes its words for the entries ("User", "users"),
    ''' which take the place of "Account" and "accounts" in the texts.
    ''' </summary>
    Protected Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                      ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting, _
                      ByVal strEntry As String, ByVal strEntries As String)
        InitializeComponent()
        Me.Text = Me.Text.Replace("Account", strEntry)
        lblMessage.Text = lblMessage.Text.Replace("accounts", strEntries)
        rdoSelectedItem_Acs.Text = rdoSelectedItem_Acs.Text.Replace("accounts", strEntries)
        rdoAllItem_Acs.Text = rdoAllItem_Acs.Text.Replace("accounts", strEntries)
        myInit(_ParameterInfo, _DeviceInfo, _ResultCounterLimitSetting)
    End Sub
#End Region

#Region "Initialize"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                       ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myResultCounterLimitSetting = _ResultCounterLimitSetting
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_240, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                          myParameterInfo.HelpFolderPath, True, False, True)
        With myResultCounterLimitSetting
            ' The selected entries can be the target only when some are selected.
            rdoSelectedItem_Acs.Enabled = (.SelectedItemCount > 0)
            rdoSelectedItem_Acs.Text = rdoSelectedItem_Acs.Text & " (" & .SelectedItemCount.ToString & ")"
            If .Target = CResultCounterLimitSetting.TargetType.SelectedItem AndAlso .SelectedItemCount > 0 Then
                rdoSelectedItem_Acs.Checked = True
            Else
                rdoAllItem_Acs.Checked = True
            End If
        End With
    End Sub
#End Region

#Region "Event"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdoSelectedItem_Acs.Checked Then
            myResultCounterLimitSetting.Target = CResultCounterLimitSetting.TargetType.SelectedItem
        Else
            myResultCounterLimitSetting.Target = CResultCounterLimitSetting.TargetType.AllItem
        End If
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
