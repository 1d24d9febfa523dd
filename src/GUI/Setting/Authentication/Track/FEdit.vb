Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.Track
''' <summary>
''' Edits one account (IsSingleEdit) or several at once. In a multi edit (ListIndex -1) the caller
''' gives the merged account and its EditState: only the ticked text fields, the check boxes not
''' left indeterminate and the limits when "edit" is ticked are written back to the entries.
''' </summary>
Public Class FEdit

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    Private myListIndex As Integer
    Private myEditTrackInfo As CTrackInfo
    Private myOriginalTrackInfo As CTrackInfo
    Private myIsSingleEdit As Boolean = True
    Private myEditState As CTrackEditState
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub
#End Region

#Region "Property"
    ''' <summary>The entry's index in TrackCollection; -1 in a multi edit.</summary>
    Public Property ListIndex() As Integer
        Get
            Return myListIndex
        End Get
        Set(ByVal value As Integer)
            myListIndex = value
        End Set
    End Property

    ''' <summary>The account edited; on OK it holds the result.</summary>
    Public Property EditTrackInfo() As CTrackInfo
        Get
            Return myEditTrackInfo
        End Get
        Set(ByVal value As CTrackInfo)
            myEditTrackInfo = value
        End Set
    End Property

    ''' <summary>The account as it was, for the limits shown beside the new ones.</summary>
    Public Property OriginalTrackInfo() As CTrackInfo
        Get
            Return myOriginalTrackInfo
        End Get
        Set(ByVal value As CTrackInfo)
            myOriginalTrackInfo = value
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
    Public Property EditState() As CTrackEditState
        Get
            Return myEditState
        End Get
        Set(ByVal value As CTrackEditState)
            myEditState = value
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
        With Validater.DefAuth_TrackSetting
            txtTrackName.InitControl(.TrackName, UserComponent.PsaInputText.ControlType.InputText, lblTrackName_Acs, Nothing, ToolTip1)
            txtTrackPassword.InitControl(.TrackPassword, UserComponent.PsaInputText.ControlType.InputText, lblTrackPassword_Acs, Nothing, ToolTip1)
            txtTrackInfo.InitControl(Nothing, UserComponent.PsaInputText.ControlType.InputText, lblTrackInfo_Acs, Nothing, ToolTip1)
        End With
        ctlLimitSetting.InitControl(Validater.DefAuth_TrackSetting, ToolTip1)
    End Sub
#End Region

#Region "Object to GUI"
    Private Sub ObjectToGUI()
        ' A single edit has nothing merged: every field agrees and is written.
        If myIsSingleEdit OrElse myEditState Is Nothing Then
            myEditState = New CTrackEditState
        End If

        With myEditTrackInfo.TrackSetting
            ' A multi edit never changes names (the merged name is only a placeholder).
            If myIsSingleEdit Then
                txtTrackName.Text = .TrackName
            End If
            txtTrackInfo.Text = .TrackInfo
            txtTrackPassword.Text = .TrackPassword
            myEditState.ColorEnabledCheck.ToCheckBox(chkColorPrint_Acs, .ColorPrint.IsPrint)
            myEditState.BwEnabledCheck.ToCheckBox(chkBwPrint_Acs, .BwPrint.IsPrint)
            myEditState.ColorSendEnabledCheck.ToCheckBox(chkColorSend_Acs, .ColorSend.IsSend)
        End With
        txtTrackName.Enabled = myIsSingleEdit
        chkEditTrackInfo_Acs.Visible = Not myIsSingleEdit
        chkEditTrackPassword_Acs.Visible = Not myIsSingleEdit

        ctlLimitSetting.SetData(myEditTrackInfo.TrackSetting, myEditTrackInfo.TrackCounter, myEditTrackInfo.IsExecuteCounterClear, _
                                myOriginalTrackInfo.TrackSetting, myEditState.LimitSetting)
        SetEnabled()
    End Sub

    ''' <summary>In a multi edit a text field is editable only while its tick is set.</summary>
    Private Sub SetEnabled()
        If Not myIsSingleEdit Then
            txtTrackInfo.Enabled = chkEditTrackInfo_Acs.Checked
            txtTrackPassword.Enabled = chkEditTrackPassword_Acs.Checked
        End If
    End Sub
#End Region

#Region "GUI to Object"
    Private Sub GUIToObject(ByVal objTrackInfo As CTrackInfo)
        With objTrackInfo.TrackSetting
            If myIsSingleEdit Then
                .TrackName = txtTrackName.Text
            End If
            .TrackInfo = txtTrackInfo.Text
            .TrackPassword = txtTrackPassword.Text
            myEditState.ColorEnabledCheck.FromCheckBox(chkColorPrint_Acs, .ColorPrint.IsPrint)
            myEditState.BwEnabledCheck.FromCheckBox(chkBwPrint_Acs, .BwPrint.IsPrint)
            myEditState.ColorSendEnabledCheck.FromCheckBox(chkColorSend_Acs, .ColorSend.IsSend)
        End With
        myEditState.TrackInfoText.CheckState = GetTick(chkEditTrackInfo_Acs)
        myEditState.PasswordText.CheckState = GetTick(chkEditTrackPassword_Acs)

        ctlLimitSetting.GetData(objTrackInfo.TrackSetting, objTrackInfo.IsExecuteCounterClear, myEditState.LimitSetting)
        ctlLimitSetting.CheckIndeterminate(objTrackInfo.TrackSetting)
    End Sub

    ''' <summary>A single edit writes every text field; a multi edit the ticked ones.</summary>
    Private Function GetTick(ByVal chkTick As CheckBox) As CheckState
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

    Private Sub chkEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkEditTrackInfo_Acs.CheckedChanged, chkEditTrackPassword_Acs.CheckedChanged
        SetEnabled()
    End Sub

    ''' <summary>
    ''' A single edit is checked as a whole (fields, password rule, duplicates) and stays open on a
    ''' failure; the entries of a multi edit are checked one by one by the list screen.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strErrorResource As String = ""
        GUIToObject(myEditTrackInfo)
        If myIsSingleEdit Then
            With myDeviceInfo.DeviceData
                If Not Utility.CTrack.Validator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, _
                                                myEditTrackInfo, myListIndex, .Authentication.TrackCollection, strErrorResource) Then
                    Select Case Validater.ErrorItem_TRACK_SETTING
                        Case Fixed.TRACK_SETTING.TrackName
                            txtTrackName.Focus()
                        Case Fixed.TRACK_SETTING.TrackPassword
                            txtTrackPassword.Focus()
                        Case Else
                            ctlLimitSetting.Focus()
                    End Select
                    If strErrorResource = "ValidateError_CannotUseCharacters" Then
                        myMessageBox.ShowErrorMsgBackDetail(strErrorResource, Validater.ErrorFormatPatternValue)
                    Else
                        myMessageBox.ShowErrorMsg(strErrorResource)
                    End If
                    Return
                End If
            End With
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
