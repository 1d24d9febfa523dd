Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace GUI.Setting.Address.SpeedDial
Partial Public Class FSingleEdit

#Region "Control set-up and display"
    ''' <summary>
    ''' Sets up the header fields and every address panel from the speed-dial definitions.
    ''' </summary>
    Private Sub InitControl()
        ' Each control is set up from the definition item of its own field, taken from the
        ' validator's speed-dial definitions; the same validator later fills ErrorItem_ABBR, which
        ' SetFocusErrorControl maps back onto these controls.
        With Validater.DefAddress_Abbr
            ' The name box is tied to lblName_Acs as its label and gets the required-field marker
            ' lblNecessary.
            txtName.InitControl(.Name, PsaInputText.ControlType.InputText, lblName_Acs, lblNecessary, ToolTip1)
            ' The frequent-use check box takes only the tooltip, with no definition item and no
            ' required marker.
            CCheckBox.InitControl(chkWellUse_Acs, ToolTip1)

            ' From here on, each address panel gets the definition of its own send mode under
            ' SendConfiguration.AddressInfo.
            With .SendConfiguration.AddressInfo
                ' The line can be chosen only on a device with a second fax line.
                ctlFax.InitControl(.FaxMode, lblNecessary, ToolTip1, myParameterInfo.IsSupportFax2nd(myDeviceInfo, ""))
                ctlSmb.InitControl(.SmbMode, lblNecessary, ToolTip1)
                ctlFtp.InitControl(.FtpServerMode, lblNecessary, ToolTip1)
                ' The box panel gets no required marker; instead it gets the list kind its browse
                ' dialog shows and the device's permanent security setting.
                ctlBox.InitControl(.BoxMode, ToolTip1, FSelectList.DataType.SelectBox, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security)
                ctlEmail.InitControl(.EmailMode, lblNecessary, ToolTip1)
                ctlIfax.InitControl(.IfaxMode, lblNecessary, ToolTip1)
                ctlSipFax.InitControl(.SipFaxMode, lblNecessary, ToolTip1)
                ctlIpAddrFax.InitControl(.IPAddressFaxMode, lblNecessary, ToolTip1)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Every address panel fills the panel area and starts hidden; ChangePanel shows the one of
    ''' the send mode.
    ''' </summary>
    Private Sub InitPanel()
        ' ctlNoSetting is set up like the other panels even though InitControl gives it no
        ' definition.
        SetPanelProperty(Me.ctlNoSetting)
        SetPanelProperty(Me.ctlFax)
        SetPanelProperty(Me.ctlSmb)
        SetPanelProperty(Me.ctlFtp)
        SetPanelProperty(Me.ctlBox)
        SetPanelProperty(Me.ctlEmail)
        SetPanelProperty(Me.ctlIfax)
        SetPanelProperty(Me.ctlSipFax)
        SetPanelProperty(Me.ctlIpAddrFax)

        ' All nine panels, ctlNoSetting included, end up hidden, so none shows until a send mode
        ' picks one.
        SetPanelVisible(Me.ctlNoSetting, False)
        SetPanelVisible(Me.ctlFax, False)
        SetPanelVisible(Me.ctlSmb, False)
        SetPanelVisible(Me.ctlFtp, False)
        SetPanelVisible(Me.ctlBox, False)
        SetPanelVisible(Me.ctlEmail, False)
        SetPanelVisible(Me.ctlIfax, False)
        SetPanelVisible(Me.ctlSipFax, False)
        SetPanelVisible(Me.ctlIpAddrFax, False)
    End Sub

    ''' <summary>
    ''' Shows the entry. The send mode key goes into lblSendModeName.Tag and into mySendMode, so
    ''' the first ChangePanel only shows its panel.
    ''' </summary>
    Private Sub ObjectToGUI()
        With Me.myEditAbbr
            ' The display form of the number is shown, not the raw number.
            Me.txtAbbrNo.Text = .DispAbbrNo
            Me.txtName.Text = .Name
            ' WellUse is stored as text and compared case-insensitively with "True", so "true" or
            ' "TRUE" ticks the box; "False", an empty value or any other text clears it.
            Me.chkWellUse_Acs.Checked = (String.Compare(.WellUse, Boolean.TrueString, True) = 0)
            ' An entry without a search key (Nothing once saved from an empty combo) shows none.
            Me.cmbSearchKey.SelectedValue = .SearchKey & ""

            ' The label text is the display name of the send mode key, while Tag keeps the key
            ' itself for later reads.
            Me.lblSendModeName.Text = myParameterInfo.GetSendModeNameSpeedDial(.SendConfiguration.AddressInfo.SendMode)
            Me.lblSendModeName.Tag = .SendConfiguration.AddressInfo.SendMode

            ' The receiver's model is chosen (FSelectMode) and shown for network faxes only.
            Me.lblTargetDetail.Text = myParameterInfo.GetTargetModelName(.FaxConfiguration.NetworkFaxMode.Model)
            ' The enum form of the mode decides the labels, so both target labels show for IP
            ' address fax and SIP fax and are hidden for every other mode.
            Select Case .WhatIsMySendMode
                Case CEnumDefine.SendModeType.IPAddressFax, CEnumDefine.SendModeType.SipFax
                    Me.lblTargetDevice.Visible = True
                    Me.lblTargetDetail.Visible = True
                Case Else
                    Me.lblTargetDevice.Visible = False
                    Me.lblTargetDetail.Visible = False
            End Select

            mySendMode = .SendConfiguration.AddressInfo.SendMode
        End With

        ' The panels' own fields are filled only after the header and mySendMode are set.
        ObjectToGUI_AddressInfo()
    End Sub

    ''' <summary>
    ''' Moves the focus to the control of the item the validation failed on, then shows the
    ''' message.
    ''' </summary>
    Private Sub SetFocusErrorControl(ByVal strErrorResource As String)
        ' The item comes from the last validation; an item with no case here moves no focus, but
        ' the message below is still shown.
        Select Case Validater.ErrorItem_ABBR
            Case Fixed.ABBR.Name
                Me.txtName.Focus()
            Case Fixed.ABBR.SearchKey
                Me.cmbSearchKey.Focus()
            Case Fixed.ABBR.WellUse
                Me.chkWellUse_Acs.Focus()

            ' For e-mail, the recipient item maps to the address box.
            Case Fixed.ABBR.SendConfiguration_AddressInfo_EmailMode_ToInfo
                ctlEmail.txtAddress.Focus()

            ' Each FTP field has its own control, so every FTP item lands on the box or check box
            ' that holds that value.
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Address
                ctlFtp.txtHost.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Folder
                ctlFtp.txtFilePath.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                ctlFtp.txtPortNo.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Anonymous
                ctlFtp.chkAnonymous_Acs.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_User
                ctlFtp.txtUserID.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Password
                ctlFtp.txtPassword.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Proxy
                ctlFtp.chkProxy_Acs.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Passive
                ctlFtp.chkPassive_Acs.Focus()

            ' SMB items map field by field onto the SMB panel in the same way.
            Case Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Host
                ctlSmb.txtHost.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_User
                ctlSmb.txtUserID.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Password
                ctlSmb.txtPassword.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Folder
                ctlSmb.txtFilePath.Focus()

            ' The box name and the box ID share the same target, because one box choice sets both.
            Case Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_Name, Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_BoxID
                ' A box chosen from the list is changed with the browse button.
                If ctlBox.rdoSelectList_Acs.Checked Then
                    ctlBox.btnBrowse_AcsD.Focus()
                Else
                    ctlBox.txtBox.Focus()
                End If

            ' The fax number and every FaxConfiguration common-mode item lead to controls on the
            ' fax panel.
            Case Fixed.ABBR.SendConfiguration_AddressInfo_FaxMode_PhoneNumber
                ctlFax.txtNumber.Focus()
            ' A fault in the fax capability is pointed at the G3 check box.
            Case Fixed.ABBR.FaxConfiguration_FaxCommonMode_FaxCapability
                ctlFax.chkG3_Acs.Focus()
            Case Fixed.ABBR.FaxConfiguration_FaxCommonMode_CommLine_Line
                ctlFax.cmbCommLine.Focus()
            Case Fixed.ABBR.FaxConfiguration_FaxCommonMode_Overseas
                ctlFax.chkComm_Acs.Focus()
            Case Fixed.ABBR.FaxConfiguration_FaxCommonMode_Ecm
                ctlFax.rdoECM_Acs.Focus()
            Case Fixed.ABBR.FaxConfiguration_FaxCommonMode_V34Modem
                ctlFax.rdoV34_Acs.Focus()
            Case Fixed.ABBR.FaxConfiguration_FaxCommonMode_Check
                ctlFax.chkCheck_Acs.Focus()

            ' Internet fax has only the recipient item, which maps to the address box.
            Case Fixed.ABBR.SendConfiguration_AddressInfo_IfaxMode_ToInfo
                ctlIfax.txtAddress.Focus()

            Case Fixed.ABBR.SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
                ctlSipFax.txtPhoneNumber.Focus()

            ' For IP address fax, the host and the port number each have their own box.
            Case Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_Address
                ctlIpAddrFax.txtHost.Focus()
            Case Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
                ctlIpAddrFax.txtPortNumber.Focus()
        End Select

        ' The message is shown after the focus moves; ErrorFormatPatternValue from the validator
        ' supplies the detail text for the resource message.
        myMessageBox.ShowErrorMsgBackDetail(strErrorResource, Validater.ErrorFormatPatternValue)
    End Sub
#End Region

End Class
End Namespace
