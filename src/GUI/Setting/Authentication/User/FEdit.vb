Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.User
''' <summary>
''' Edits one user (IsSingleEdit) or several at once. In a multi edit (ListIndex -1) the caller
''' gives the merged user and its EditState: only the ticked text fields, the check boxes not left
''' indeterminate and the limits when "edit" is ticked are written back to the users.
''' </summary>
Public Class FEdit

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    Private myListIndex As Integer
    ''' <summary>
    ''' The object the caller passed in, changed in place: GUIToObject writes the controls into it
    ''' on every OK press, even one that then fails validation, so the caller's object no longer
    ''' holds the old values after a failed attempt.
    ''' </summary>
    Private myEditUserInfo As CUserInfo
    ''' <summary>
    ''' Read only for its AuthUserSetting, which is handed to the limit control next to the new one;
    ''' ObjectToGUI dereferences it, so it must be set even in a multi edit.
    ''' </summary>
    Private myOriginalUserInfo As CUserInfo
    ''' <summary>
    ''' True by default, so a caller that never sets IsSingleEdit gets a single edit with validation
    ''' on OK.
    ''' </summary>
    Private myIsSingleEdit As Boolean = True
    ''' <summary>
    ''' In a single edit, ObjectToGUI replaces whatever the caller gave with a fresh CUserEditState.
    ''' In a multi edit, the caller's object is kept and filled with the tick states on OK.
    ''' </summary>
    Private myEditState As CUserEditState
    ''' <summary>
    ''' May stay Nothing; the account combo then offers only the empty choice.
    ''' </summary>
    Private myTrackInfoCollection As CTrackInfoCollection
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        InitializeComponent()
        ' InitializeComponent must run first, since myInit configures the controls it creates; the
        ' data itself is only shown at Load.
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub
#End Region

#Region "Property"
    ''' <summary>The user's index in UserCollection; -1 in a multi edit.</summary>
    Public Property ListIndex() As Integer
        Get
            Return myListIndex
        End Get
        Set(ByVal value As Integer)
            myListIndex = value
        End Set
    End Property

    ''' <summary>The user edited; on OK it holds the result.</summary>
    Public Property EditUserInfo() As CUserInfo
        Get
            Return myEditUserInfo
        End Get
        Set(ByVal value As CUserInfo)
            myEditUserInfo = value
        End Set
    End Property

    ''' <summary>The user as it was, for the limits shown beside the new ones.</summary>
    Public Property OriginalUserInfo() As CUserInfo
        Get
            Return myOriginalUserInfo
        End Get
        Set(ByVal value As CUserInfo)
            myOriginalUserInfo = value
        End Set
    End Property

    Public Property IsSingleEdit() As Boolean
        Get
            Return myIsSingleEdit
        End Get
        Set(ByVal value As Boolean)
            myIsSingleEdit = value
        End Set
    End Property

    ''' <summary>The merge state of a multi edit; the dialog sets which fields are written.</summary>
    Public Property EditState() As CUserEditState
        Get
            Return myEditState
        End Get
        Set(ByVal value As CUserEditState)
            myEditState = value
        End Set
    End Property

    ''' <summary>The accounts a user may belong to.</summary>
    Public Property TrackInfoCollection() As CTrackInfoCollection
        Get
            Return myTrackInfoCollection
        End Get
        Set(ByVal value As CTrackInfoCollection)
            myTrackInfoCollection = value
        End Set
    End Property
#End Region

#Region "Initialize"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                          myParameterInfo.HelpFolderPath, True, False, True)
        With Validater.DefAuth_AuthUserSetting
            txtUserName.InitControl(.UserName, UserComponent.PsaInputText.ControlType.InputText, lblUserName_Acs, Nothing, ToolTip1)
            txtPassword.InitControl(.Password, UserComponent.PsaInputText.ControlType.InputText, lblPassword_Acs, Nothing, ToolTip1)
            txtAddress.InitControl(.Address, UserComponent.PsaInputText.ControlType.InputText, lblAddress_Acs, Nothing, ToolTip1)
            ' The definition's length is applied only when it reads as a number; otherwise the
            ' combo keeps its designer length.
            If IsNumeric(.TrackName.MaxLength) Then
                cmbTrackName.MaxLength = CInt(.TrackName.MaxLength)
            End If
        End With
        ' The limit control gets the users' definitions, the same set used for the text fields
        ' above.
        ctlLimitSetting.InitControl(Validater.DefAuth_AuthUserSetting, ToolTip1)
    End Sub
#End Region

#Region "Object to GUI"
    ''' <summary>
    ''' Runs from Load, so every property (EditUserInfo, OriginalUserInfo, IsSingleEdit, EditState,
    ''' TrackInfoCollection) must be set before the form is shown.
    ''' </summary>
    Private Sub ObjectToGUI()
        ' A single edit has nothing merged: every field agrees and is written.
        If myIsSingleEdit OrElse myEditState Is Nothing Then
            myEditState = New CUserEditState
        End If

        ' The account list: no account, then the accounts the device holds.
        cmbTrackName.Items.Add("")
        ' Called once per load; a second load would add the items again, as the list is never
        ' cleared.
        If myTrackInfoCollection IsNot Nothing Then
            For Each objTrackInfo As CTrackInfo In myTrackInfoCollection
                ' Accounts that are not entered or have an empty name are skipped, so the leading
                ' "" stays the only blank item.
                If objTrackInfo.IsEntry AndAlso objTrackInfo.TrackSetting.TrackName <> "" Then
                    cmbTrackName.Items.Add(objTrackInfo.TrackSetting.TrackName)
                End If
            Next
        End If
        ' Hiding the combo doesn't clear it: it still receives the user's account name below, and
        ' GUIToObject writes that text back unchanged.
        Dim blnTrack As Boolean = Utility.CUser.IsVisibleTrackSetting(myDeviceInfo)
        lblTrackName_Acs.Visible = blnTrack
        cmbTrackName.Visible = blnTrack

        With myEditUserInfo.AuthUserSetting
            ' A multi edit never changes names (the merged name is only a placeholder).
            If myIsSingleEdit Then
                txtUserName.Text = .UserName
            End If
            txtPassword.Text = .Password
            txtAddress.Text = .Address
            cmbTrackName.Text = .TrackName
            ' Each box is filled through its own merge state, and these calls pair one to one with
            ' the FromCheckBox calls in GUIToObject, so a box added here needs its partner there.
            myEditState.ColorEnabledCheck.ToCheckBox(chkColorPrint_Acs, .ColorPrint.IsPrint)
            myEditState.BwEnabledCheck.ToCheckBox(chkBwPrint_Acs, .BwPrint.IsPrint)
            myEditState.ColorSendEnabledCheck.ToCheckBox(chkColorSend_Acs, .ColorSend.IsSend)
            myEditState.CopyEnabledCheck.ToCheckBox(chkCopy_Acs, .FunctionLimit.IsEnableCopy)
            myEditState.ScanEnabledCheck.ToCheckBox(chkScan_Acs, .FunctionLimit.IsEnableScan)
            myEditState.FaxEnabledCheck.ToCheckBox(chkFaxSend_Acs, .FunctionLimit.IsEnableFaxSend)
            myEditState.BoxEnabledCheck.ToCheckBox(chkBox_Acs, .FunctionLimit.IsEnableBox)
            myEditState.PrintEnabledCheck.ToCheckBox(chkPrint_Acs, .FunctionLimit.IsEnablePrint)
            myEditState.PrintSendEnabledCheck.ToCheckBox(chkPrintSend_Acs, .FunctionLimit.IsEnablePrintSend)
        End With
        ' The name box is disabled in a multi edit here, not in SetEnabled, so it stays off
        ' whatever the ticks do.
        txtUserName.Enabled = myIsSingleEdit
        chkEditPassword_Acs.Visible = Not myIsSingleEdit
        chkEditAddress_Acs.Visible = Not myIsSingleEdit
        ' The account tick appears only in a multi edit and only when the account combo itself is
        ' visible.
        chkEditTrackName_Acs.Visible = blnTrack AndAlso Not myIsSingleEdit

        ctlLimitSetting.SetData(myEditUserInfo.AuthUserSetting, myEditUserInfo.AuthCounter, myEditUserInfo.IsExecuteCounterClear, _
                                myOriginalUserInfo.AuthUserSetting, myEditState.LimitSetting)
        ' Called last, after the ticks' visibility is set, so the text fields' enabled states
        ' match the ticks as loaded.
        SetEnabled()
    End Sub

    ''' <summary>In a multi edit a text field is editable only while its tick is set.</summary>
    Private Sub SetEnabled()
        ' A single edit leaves every field as the designer enabled it, since no field is optional
        ' there.
        If Not myIsSingleEdit Then
            txtPassword.Enabled = chkEditPassword_Acs.Checked
            txtAddress.Enabled = chkEditAddress_Acs.Checked
            cmbTrackName.Enabled = chkEditTrackName_Acs.Checked
        End If
    End Sub
#End Region

#Region "GUI to Object"
    ''' <summary>
    ''' Every text field is copied, ticked or not; what a multi edit applies is decided by the
    ''' CheckStates recorded in myEditState. For example, with the password tick off, the merged
    ''' object still gets txtPassword's text, but PasswordText.CheckState becomes Unchecked.
    ''' </summary>
    Private Sub GUIToObject(ByVal objUserInfo As CUserInfo)
        With objUserInfo.AuthUserSetting
            If myIsSingleEdit Then
                .UserName = txtUserName.Text
            End If
            .Password = txtPassword.Text
            .Address = txtAddress.Text
            .TrackName = cmbTrackName.Text
            myEditState.ColorEnabledCheck.FromCheckBox(chkColorPrint_Acs, .ColorPrint.IsPrint)
            myEditState.BwEnabledCheck.FromCheckBox(chkBwPrint_Acs, .BwPrint.IsPrint)
            myEditState.ColorSendEnabledCheck.FromCheckBox(chkColorSend_Acs, .ColorSend.IsSend)
            myEditState.CopyEnabledCheck.FromCheckBox(chkCopy_Acs, .FunctionLimit.IsEnableCopy)
            myEditState.ScanEnabledCheck.FromCheckBox(chkScan_Acs, .FunctionLimit.IsEnableScan)
            myEditState.FaxEnabledCheck.FromCheckBox(chkFaxSend_Acs, .FunctionLimit.IsEnableFaxSend)
            myEditState.BoxEnabledCheck.FromCheckBox(chkBox_Acs, .FunctionLimit.IsEnableBox)
            myEditState.PrintEnabledCheck.FromCheckBox(chkPrint_Acs, .FunctionLimit.IsEnablePrint)
            myEditState.PrintSendEnabledCheck.FromCheckBox(chkPrintSend_Acs, .FunctionLimit.IsEnablePrintSend)
        End With
        ' Set after the With block, so the tick states describe the values just written.
        myEditState.PasswordText.CheckState = GetTick(chkEditPassword_Acs)
        myEditState.MailAddressText.CheckState = GetTick(chkEditAddress_Acs)
        myEditState.TrackCombo.CheckState = GetTick(chkEditTrackName_Acs)

        ' GetData must come before CheckIndeterminate, which then works on the limits GetData has
        ' just written.
        ctlLimitSetting.GetData(objUserInfo.AuthUserSetting, objUserInfo.IsExecuteCounterClear, myEditState.LimitSetting)
        ctlLimitSetting.CheckIndeterminate(objUserInfo.AuthUserSetting)
    End Sub

    ''' <summary>A single edit writes every text field; a multi edit the ticked ones.</summary>
    Private Function GetTick(ByVal chkTick As CheckBox) As CheckState
        ' A single edit always returns Checked, even though its ticks are hidden and never set:
        ' with every tick unchecked, the three text fields are still marked as written.
        If myIsSingleEdit OrElse chkTick.Checked Then
            Return CheckState.Checked
        End If
        Return CheckState.Unchecked
    End Function
#End Region

#Region "Event"
    Private Sub FEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ObjectToGUI()
    End Sub

    ''' <summary>
    ''' One handler serves all three ticks, since any change only needs the enabled states
    ''' recomputed.
    ''' </summary>
    Private Sub chkEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkEditPassword_Acs.CheckedChanged, chkEditAddress_Acs.CheckedChanged, chkEditTrackName_Acs.CheckedChanged
        SetEnabled()
    End Sub

    ''' <summary>
    ''' A single edit is checked as a whole (fields, password rule, account, duplicates) and stays
    ''' open on a failure; the users of a multi edit are checked one by one by the list screen.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strErrorResource As String = ""
        ' Controls are copied into the edited user before validation, because the validator checks
        ' the object rather than the controls.
        GUIToObject(myEditUserInfo)
        If myIsSingleEdit Then
            With myDeviceInfo.DeviceData
                ' Gets the same visibility flag ObjectToGUI used for the account combo, along with
                ' the other users and accounts for the duplicate and account checks.
                If Not Utility.CUser.Validator(myEditUserInfo, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.AuthSetting, _
                                               myListIndex, .Authentication.UserCollection, .Authentication.TrackCollection, _
                                               Utility.CUser.IsVisibleTrackSetting(myDeviceInfo), strErrorResource) Then
                    ' The two resource names below decide focus first; any other failure falls
                    ' back on the item recorded in Validater.ErrorItem_AUTH_USER_SETTING, and an
                    ' unmatched item focuses the limit control.
                    Select Case strErrorResource
                        Case "ValidateError_TrackNameNoEntry"
                            cmbTrackName.Focus()
                        Case "ValidateError_UserNameDuplicated"
                            txtUserName.Focus()
                        Case Else
                            Select Case Validater.ErrorItem_AUTH_USER_SETTING
                                Case Fixed.AUTH_USER_SETTING.UserName
                                    txtUserName.Focus()
                                Case Fixed.AUTH_USER_SETTING.Password
                                    txtPassword.Focus()
                                Case Fixed.AUTH_USER_SETTING.Address
                                    txtAddress.Focus()
                                Case Fixed.AUTH_USER_SETTING.TrackName
                                    cmbTrackName.Focus()
                                Case Else
                                    ctlLimitSetting.Focus()
                            End Select
                    End Select
                    ' Only the character error shows the allowed pattern as detail, taken from
                    ' Validater.ErrorFormatPatternValue.
                    If strErrorResource = "ValidateError_CannotUseCharacters" Then
                        myMessageBox.ShowErrorMsgBackDetail(strErrorResource, Validater.ErrorFormatPatternValue)
                    Else
                        myMessageBox.ShowErrorMsg(strErrorResource)
                    End If
                    ' Returning without a DialogResult keeps the dialog open with the user's
                    ' entries still in the controls.
                    Return
                End If
            End With
        End If
        ' Setting DialogResult closes a modal dialog; a multi edit reaches here unchecked, leaving
        ' its users to the list screen.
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
