Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define

Namespace GUI.Setting.Address.ProgramKey.Detail
Partial Public Class FCommunicationSetting

#Region "初期処理"
    ''' <summary>
    ''' Sets up the on/off choice and every editor: the lengths of their texts come from the
    ''' program-key definitions, the titles from the names of their rows.
    ''' </summary>
    Private Sub InitControl()

        lblComSetting.Text = GetResource("ListColumn_CommunicationSetting")
        ' The on/off radio captions reuse the parameter info's enabled/disabled messages, the same
        ' words MfpSystemInfo shows for options.
        rdoEntryOn_Acs.Text = myParameterInfo.EnabledMessage
        rdoEntryFalse_Acs.Text = myParameterInfo.DisabledMessage
        UserComponent.CRadioButton.InitControl(rdoEntryOn_Acs, ttpScanSetting)
        UserComponent.CRadioButton.InitControl(rdoEntryFalse_Acs, ttpScanSetting)

        ' Only editors bound to a program-key definition receive one here: the e-mail destination,
        ' the file name, the F-code and the password.
        With Validater.DefAddress_ProgramKey
            ctlEmail.CheckText = GetResource("ColumnName_EmailDest")
            ctlEmail.InitControl(.SendConfiguration.NotificationMode.EmailMode.ToInfo, ttpScanSetting)
            ctlFileName.TitleText = GetResource("ColumnName_FileName")
            ctlFileName.InitControl(.JobCommonConfiguration.JobInfo.JobName, ttpScanSetting)
            ctlEmailTitle.TitleText = GetResource("ColumnName_EmailTitle")
            ' The e-mail title and content editors receive only the tool tip, with no definition
            ' entry.
            ctlEmailTitle.InitControl(ttpScanSetting)
            ctlEmailContent.TitleText = GetResource("ColumnName_EmailContent")
            ctlEmailContent.InitControl(ttpScanSetting)

            ctlQuickSend.InitControl(ttpScanSetting)
            ctlPollingSend.InitControl(ttpScanSetting)
            With .FaxConfiguration.FaxSendMode
                ctlFCode.TitleText = GetResource("ColumnName_FCode")
                ' The F-code editor takes both the TxSUB and the TxPWD definitions, so it covers
                ' both of its texts.
                ctlFCode.InitControl(.TxSUB, .TxPWD, ttpScanSetting)
                ctlPasswordSend.CheckText = GetResource("ColumnName_FCodePassWord")
                ' The password editor's label copies ctlFCode's TitleTextPWD, so both show the
                ' same password caption. It is read after ctlFCode has been set up on the lines
                ' above.
                ctlPasswordSend.LabelText = ctlFCode.TitleTextPWD
                ctlPasswordSend.InitControl(.TxPWD, ttpScanSetting)
            End With
            ' The time editor, like the quick-send and polling editors, gets no definition entry.
            ctlTime.TitleText = GetResource("ColumnName_TimeSend")
            ctlTime.InitControl(ttpScanSetting)
        End With

    End Sub
#End Region

End Class
End Namespace
