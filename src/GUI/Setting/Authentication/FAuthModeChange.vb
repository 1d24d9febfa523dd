Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant

Namespace GUI.Setting.Authentication
''' <summary>
''' Edits the device's authentication setting: the mode (user authentication and account
''' tracking), the authentication and server type, the action at a limit, the panel options and
''' the entries given to users when both are on. Opened for the counter division, only the entries
''' given to users can change. The setting is checked (definitions, security level, the device's
''' entries) before it replaces the device's.
''' </summary>
Public Class FAuthModeChange

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    ''' <summary>
    ''' When True, SetEnabled disables every control except the entries given to users, and the
    ''' form's title becomes that box's caption.
    ''' </summary>
    Private myCounterDivision As Boolean
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _CounterDivision As Boolean)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo, _CounterDivision)
    End Sub
#End Region

#Region "Initialize"
    ''' <summary>
    ''' The combo lists are filled here, before the form loads, because ObjectToGUI picks their
    ''' items by value in the Load event.
    ''' </summary>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _CounterDivision As Boolean)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myCounterDivision = _CounterDivision
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                          myParameterInfo.HelpFolderPath, True, False, True)
        If myCounterDivision Then
            ' TrimEnd drops every trailing colon, so a caption such as "Users:" gives the title
            ' "Users".
            Me.Text = lblAssignedAuthUser_Acs.Text.TrimEnd(":"c)
        End If

        ' Each mode item's value is the enum name, so ObjectToGUI can select it with
        ' SimpleAuthenticateMode.ToString, and SetEnabled and GUIToObject compare against the same
        ' names.
        Library.CFormUtility.SetComboBoxItem(cmbAuthMode, GetAuthModeItemList())
        Library.CFormUtility.SetComboBoxItem(cmbAuthType, Utility.CAuthSetting.GetAuthTypeItemList())
        Library.CFormUtility.SetComboBoxItem(cmbServerType, Utility.CAuthSetting.GetServerTypeItemList())
        Library.CFormUtility.SetComboBoxItem(cmbLimitAction, Utility.CAuthSetting.GetLimitActionItemList())
        ' The entries box accepts digits only; btnOK_Click checks its number against the device's
        ' MaxEntry.
        txtAssignedAuthUser.InitControl(Validater.DefAuth_AuthSetting.AuthMode.AssignedAuthUser, UserComponent.PsaInputText.ControlType.Number, _
                                        lblAssignedAuthUser_Acs, Nothing, ToolTip1)
    End Sub

    ''' <summary>The modes offered, with the texts the tree shows for them.</summary>
    Private Function GetAuthModeItemList() As ArrayList
        ' Each item pairs the enum name (the value) with a resource text (what is shown), listed
        ' in the order the combo shows them.
        Dim objItemList As New ArrayList
        With objItemList
            .Add(New CComboBoxListItem(CAuthSetting.EAuthModeSimple.None.ToString, Library.CResource.GetResource("AuthModeSimple_None")))
            .Add(New CComboBoxListItem(CAuthSetting.EAuthModeSimple.PasswordAllTrackId.ToString, Library.CResource.GetResource("AuthModeSimple_TrackAccount")))
            .Add(New CComboBoxListItem(CAuthSetting.EAuthModeSimple.PasswordTrackId.ToString, Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly")))
            .Add(New CComboBoxListItem(CAuthSetting.EAuthModeSimple.UserAuth.ToString, Library.CResource.GetResource("AuthModeSimple_UserAuth")))
            .Add(New CComboBoxListItem(CAuthSetting.EAuthModeSimple.UserAuthAndTrack.ToString, Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack")))
        End With
        Return objItemList
    End Function
#End Region

#Region "Object to GUI"
    Private Sub ObjectToGUI()
        With myDeviceInfo.DeviceData.Authentication
            cmbAuthMode.SelectedValue = .AuthSetting.SimpleAuthenticateMode.ToString
            ' The type is shown only as "Server" or "Device", so in the user modes GUIToObject
            ' later stores one of these two texts as AuthType.
            If .AuthSetting.AuthMode.IsAuthTypeServer Then
                cmbAuthType.SelectedValue = "Server"
            Else
                cmbAuthType.SelectedValue = "Device"
            End If
            cmbServerType.SelectedValue = .AuthSetting.AuthMode.ServerSetting.ServerType
            cmbLimitAction.SelectedValue = .AuthSetting.CommonMode.LimitAction
            chkListOn_Acs.Checked = .AuthSetting.AuthMode.IsListOn
            chkPublicUser_Acs.Checked = .AuthSetting.AuthMode.IsPublicUser
            chkNoAuthPrint_Acs.Checked = .AuthSetting.CommonMode.IsNoAuthPrintOn
            txtAssignedAuthUser.Text = .AuthSetting.AuthMode.AssignedAuthUser
            ' The device's maximum is shown next to the box, e.g. a MaxEntry of 1000 shows "/
            ' 1000".
            lblMaxEntry.Text = "/ " & .AuthCapability.MaxEntry
        End With
        ' Called after every value is loaded, so the enabled states match the stored mode; the
        ' change handlers are not attached yet.
        SetEnabled()
    End Sub

    ''' <summary>
    ''' The authentication and server types and the user options belong to the modes with user
    ''' authentication, the entries given to users to the mode with both.
    ''' </summary>
    Private Sub SetEnabled()
        ' Example: with the mode "UserAuth" and the type "Device", the auth type, list and
        ' public-user controls are enabled, while the server type and the entries box are not;
        ' with myCounterDivision True, only the entries box can be enabled.
        Dim strMode As String = CStr(cmbAuthMode.SelectedValue)
        Dim blnUser As Boolean = (strMode = CAuthSetting.EAuthModeSimple.UserAuth.ToString OrElse _
                                  strMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack.ToString)
        cmbAuthMode.Enabled = Not myCounterDivision
        cmbAuthType.Enabled = Not myCounterDivision AndAlso blnUser
        ' The server type matters only when the selected type is "Server".
        cmbServerType.Enabled = Not myCounterDivision AndAlso blnUser AndAlso CStr(cmbAuthType.SelectedValue) = "Server"
        cmbLimitAction.Enabled = Not myCounterDivision
        chkListOn_Acs.Enabled = Not myCounterDivision AndAlso blnUser
        chkPublicUser_Acs.Enabled = Not myCounterDivision AndAlso blnUser
        chkNoAuthPrint_Acs.Enabled = Not myCounterDivision
        ' Not tied to myCounterDivision, so the counter-division form can edit this box, but only
        ' while the mode is UserAuthAndTrack.
        txtAssignedAuthUser.Enabled = (strMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack.ToString)
    End Sub
#End Region

#Region "GUI to Object"
    ''' <summary>
    ''' A new mode sets the authentication and tracking types; the mode the setting already has
    ''' keeps its tracking type.
    ''' </summary>
    Private Sub GUIToObject(ByVal objAuthSetting As CAuthSetting)
        ' A mode text that matches no case, such as Nothing when no item is selected, leaves
        ' AuthType and TrackType as they are in the copy.
        Dim strMode As String = CStr(cmbAuthMode.SelectedValue)
        With objAuthSetting
            Select Case strMode
                Case CAuthSetting.EAuthModeSimple.None.ToString
                    .AuthMode.AuthType = "None"
                    .TrackMode.TrackType = "None"
                Case CAuthSetting.EAuthModeSimple.PasswordAllTrackId.ToString
                    .AuthMode.AuthType = "None"
                    .TrackMode.TrackType = "AccountPassword"
                Case CAuthSetting.EAuthModeSimple.PasswordTrackId.ToString
                    .AuthMode.AuthType = "None"
                    .TrackMode.TrackType = "Password"
                Case CAuthSetting.EAuthModeSimple.UserAuth.ToString
                    ' The selected type's value, "Server" or "Device", becomes AuthType.
                    .AuthMode.AuthType = CStr(cmbAuthType.SelectedValue)
                    .TrackMode.TrackType = "None"
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack.ToString
                    .AuthMode.AuthType = CStr(cmbAuthType.SelectedValue)
                    If .SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                        .TrackMode.TrackType = "OnWithUserAuthentication"
                    End If
            End Select
            ' A setting none of the list's items stands for (e.g. none yet) stays as it is.
            If cmbServerType.SelectedIndex >= 0 Then
                .AuthMode.ServerSetting.ServerType = CStr(cmbServerType.SelectedValue)
            End If
            If cmbLimitAction.SelectedIndex >= 0 Then
                .CommonMode.LimitAction = CStr(cmbLimitAction.SelectedValue)
            End If
            ' These are written even when their controls are disabled; they then still hold the
            ' values ObjectToGUI loaded, unless the user changed them before switching the mode.
            .AuthMode.IsListOn = chkListOn_Acs.Checked
            .AuthMode.IsPublicUser = chkPublicUser_Acs.Checked
            .CommonMode.IsNoAuthPrintOn = chkNoAuthPrint_Acs.Checked
            ' Stored as typed; btnOK_Click compares it with MaxEntry only after Validator passes.
            .AuthMode.AssignedAuthUser = txtAssignedAuthUser.Text
        End With
    End Sub
#End Region

#Region "Event"
    ''' <summary>
    ''' The combo boxes follow each other only once they show the setting (binding their lists
    ''' already raises their change events).
    ''' </summary>
    Private Sub FAuthModeChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ObjectToGUI()
        ' Only the mode and the auth type change what SetEnabled enables, so only these two combos
        ' get the handler.
        AddHandler cmbAuthMode.SelectedIndexChanged, AddressOf cmbMode_SelectedIndexChanged
        AddHandler cmbAuthType.SelectedIndexChanged, AddressOf cmbMode_SelectedIndexChanged
    End Sub

    Private Sub cmbMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetEnabled()
    End Sub

    ''' <summary>
    ''' The edited copy replaces the device's setting only when it passes; it is flagged changed
    ''' unless it equals the setting read from the device.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The edits go into a copy, so a failed check or Cancel leaves the device's setting
        ' untouched.
        Dim objAuthSetting As CAuthSetting = myDeviceInfo.DeviceData.Authentication.AuthSetting.Copy
        Dim strErrorResource As String = ""
        Dim strSecurityErrorResourceList As String() = Nothing
        Dim objSecurityErrorItemList As Fixed.AUTH_SETTING() = Nothing

        ' Validator fills either strErrorResource or the two security lists through its ByRef
        ' arguments; the branch below tells which by whether strErrorResource is still empty.
        GUIToObject(objAuthSetting)
        If Not Utility.CAuthSetting.Validator(objAuthSetting, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                              strErrorResource, strSecurityErrorResourceList, objSecurityErrorItemList) Then
            If strErrorResource <> "" Then
                FocusItem(Validater.ErrorItem_AUTH_SETTING)
                myMessageBox.ShowErrorMsg(strErrorResource)
            Else
                ' The security level bans every setting listed; all of them are named at once.
                Dim strMessage As String = ""
                For Each strResource As String In strSecurityErrorResourceList
                    strMessage = strMessage & Library.CResource.GetResource(strResource) & vbNewLine
                Next
                ' Focus goes to the first banned item, while the message names all of them.
                FocusItem(objSecurityErrorItemList(0))
                myMessageBox.ShowErrorMsgJapanese(strMessage)
            End If
            Return
        End If
        ' The entries given to users come out of the device's entries.
        If Val(objAuthSetting.AuthMode.AssignedAuthUser) > Val(myDeviceInfo.DeviceData.Authentication.AuthCapability.MaxEntry) Then
            ' Val reads the leading digits, so an empty text counts as 0 and passes; e.g. 150
            ' against a MaxEntry of 100 ends here and keeps the form open.
            FocusItem(Fixed.AUTH_SETTING.AuthMode_AssignedAuthUser)
            myMessageBox.ShowErrorMsg("ValidateError_MaxValue")
            Return
        End If

        If objAuthSetting.Equals(myDeviceInfo.DeviceDataB02.Authentication.AuthSetting) Then
            objAuthSetting.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData
        Else
            objAuthSetting.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
        End If
        ' The copy replaces the stored reference, so the caller sees the new setting through the
        ' shared device object.
        myDeviceInfo.DeviceData.Authentication.AuthSetting = objAuthSetting
        ' Setting DialogResult closes the modal form; every failing path above returns before
        ' this, so the form stays open.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Items with no case of their own, including the combo settings, put the focus on the mode
    ''' combo.
    ''' </summary>
    Private Sub FocusItem(ByVal enmItem As Fixed.AUTH_SETTING)
        Select Case enmItem
            Case Fixed.AUTH_SETTING.AuthMode_ListOn
                chkListOn_Acs.Focus()
            Case Fixed.AUTH_SETTING.AuthMode_PublicUser
                chkPublicUser_Acs.Focus()
            Case Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                chkNoAuthPrint_Acs.Focus()
            Case Fixed.AUTH_SETTING.AuthMode_AssignedAuthUser
                txtAssignedAuthUser.Focus()
            Case Else
                cmbAuthMode.Focus()
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only btnOK_Click writes to the device's setting, so Cancel discards every edit.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
