Namespace GUI.Setting.Address.ProgramKey
    Partial Public Class FSingleEdit

#Region "Address panels"
        ''' <summary>
        ''' Every address panel fills the panel area and starts hidden; ChengePanelSetting shows the
        ''' one of the send mode.
        ''' </summary>
        Private Sub InitPanel()
            ' Eleven panels are listed here and again below. A new send-mode panel needs a line in
            ' both blocks and, if it shows data, one in ObjectToGUI_AddressInfo.
            SetPanelProperty(Me.ctlNoSetting)
            SetPanelProperty(Me.ctlFax)
            SetPanelProperty(Me.ctlSmb)
            SetPanelProperty(Me.ctlFtp)
            SetPanelProperty(Me.ctlBox)
            SetPanelProperty(Me.ctlEmail)
            SetPanelProperty(Me.ctlIfax)
            SetPanelProperty(Me.ctlAbbr)
            SetPanelProperty(Me.ctlGroup)
            SetPanelProperty(Me.ctlSipFax)
            SetPanelProperty(Me.ctlIpAddFax)

            ' ctlNoSetting is hidden like the rest, so it has no special status until a send mode
            ' is chosen.
            SetPanelVisible(Me.ctlNoSetting, False)
            SetPanelVisible(Me.ctlFax, False)
            SetPanelVisible(Me.ctlSmb, False)
            SetPanelVisible(Me.ctlFtp, False)
            SetPanelVisible(Me.ctlBox, False)
            SetPanelVisible(Me.ctlEmail, False)
            SetPanelVisible(Me.ctlIfax, False)
            SetPanelVisible(Me.ctlAbbr, False)
            SetPanelVisible(Me.ctlGroup, False)
            SetPanelVisible(Me.ctlSipFax, False)
            SetPanelVisible(Me.ctlIpAddFax, False)
        End Sub

        ''' <summary>
        ''' Shows the key's destination in every address panel. The speed-dial and group panels
        ''' list the entries of the key's line and target model.
        ''' </summary>
        Private Sub ObjectToGUI_AddressInfo()
            ' All panels except ctlNoSetting are filled, whatever the key's send mode. Only one of
            ' them is shown at a time.
            With myEditProgramKey
                With .SendConfiguration.AddressInfo
                    ' The fax panel also needs FaxCommonMode, which lies outside AddressInfo, so
                    ' it is reached through myEditProgramKey rather than the inner With.
                    ctlFax.ObjectToGUI(.FaxMode, myEditProgramKey.FaxConfiguration.FaxCommonMode)
                    ctlSmb.ObjectToGUI(.SmbMode)
                    ctlFtp.ObjectToGUI(.FtpServerMode)
                    ctlBox.ObjectToGUI(.BoxMode, myParameterInfo, myDeviceInfo)
                    ctlEmail.ObjectToGUI(.EmailMode)
                    ' The internet fax panel also gets the capability from
                    ' FaxConfiguration.IfaxMode.
                    ctlIfax.ObjectToGUI(.IfaxMode, myEditProgramKey.FaxConfiguration.IfaxMode.Capability)
                    ctlSipFax.ObjectToGUI(.SipFaxMode)
                    ctlIpAddFax.ObjectToGUI(.IPAddressFaxMode)
                End With
                ' The speed-dial and group panels take the whole AddressInfo, plus the line and
                ' model from WhatIsMySendGroup and WhatIsMyTargetModel, which pick the entries
                ' they list.
                ctlAbbr.ObjectToGUI(.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, .WhatIsMySendGroup, .WhatIsMyTargetModel)
                ctlGroup.ObjectToGUI(.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, .WhatIsMySendGroup, .WhatIsMyTargetModel)
            End With
        End Sub
#End Region

    End Class
End Namespace
