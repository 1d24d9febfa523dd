Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define

Namespace GUI.Setting.Address.ProgramKey.Detail

    Partial Public Class FScanSetting

#Region "初期処理"
        ''' <summary>
        ''' Sets up the on/off choice and every editor: the names of their choices come from the
        ''' parameter info, the lengths of their texts from the program-key definitions, and the
        ''' titles from the names of their rows.
        ''' </summary>
        Private Sub InitControl()

            lblComSetting.Text = GetResource("ListColumn_ScanSetting")
            rdoEntryOn_Acs.Text = myParameterInfo.EnabledMessage
            ' The on/off radio captions come from the parameter info's enabled/disabled messages
            ' rather than from resources.
            rdoEntryFalse_Acs.Text = myParameterInfo.DisabledMessage
            UserComponent.CRadioButton.InitControl(rdoEntryOn_Acs, ttpComSetting)
            UserComponent.CRadioButton.InitControl(rdoEntryFalse_Acs, ttpComSetting)

            ctlResolution.TitleText = GetResource("ColumnName_Resolution")
            ctlResolution.InitControl(ttpComSetting)
            ' Editors whose choice names come from the parameter info receive myParameterInfo;
            ' those that only need a title get the tool tip alone.
            ctlFileFormat.InitControl(myParameterInfo, ttpComSetting)
            ctlDuplexMode.InitControl(myParameterInfo, ttpComSetting)
            ctlOriginalImage.TitleText = GetResource("ColumnName_OriginalImage")
            ctlOriginalImage.InitControl(ttpComSetting)

            ' Auto color and back density each pair a resource label with a check box captioned by
            ' the parameter info's MsgFuncAUTO text.
            ctlAutoColor.LabelText = GetResource("ColumnName_AutoColor")
            ctlAutoColor.CheckText = myParameterInfo.MsgFuncAUTO
            ctlAutoColor.InitControl(ttpComSetting)
            ctlDensity.TitleText = GetResource("ColumnName_Density")
            ctlDensity.InitControl(ttpComSetting)
            ctlBackDensity.LabelText = GetResource("ColumnName_BackDensity")
            ctlBackDensity.CheckText = myParameterInfo.MsgFuncAUTO
            ctlBackDensity.InitControl(ttpComSetting)
            ctlBrightness.InitControl(ttpComSetting)

            ctlSize.InitControl(myParameterInfo, ttpComSetting)
            ctlOrientation.InitControl(myParameterInfo, ttpComSetting)
            ctlFillImage.InitControl(ttpComSetting)
            ctlBindDirection.InitControl(myParameterInfo, ttpComSetting)
            ctlSpecial.InitControl(myParameterInfo, ttpComSetting)
            ctlThick.TitleText = GetResource("ColumnName_ADF")
            ctlThick.InitControl(ttpComSetting)

            ' Only the scan definitions inside this block are passed on: the erase center to book
            ' copy, the X and Y zoom entries, and the whole OriginalErase.
            With Validater.DefAddress_ProgramKey.ScanConfiguration
                ctlBookCopy.CheckBoxText = GetResource("ColumnName_BookCopy")
                ' Book copy is bound to the erase center definition, while ctlErase below takes
                ' the whole OriginalErase group.
                ctlBookCopy.InitControl(myParameterInfo, .OriginalErase.Center, ttpComSetting)
                ctlPageCopy.InitControl(myParameterInfo, ttpComSetting)
                ' X and Y zoom are passed as separate definitions, so each axis is checked on its
                ' own.
                ctlZoom.InitControl(myParameterInfo, .Zoom.XYZoom.X, .Zoom.XYZoom.Y, ttpComSetting)
                ctlDividedReading.TitleText = GetResource("ColumnName_DividedReading")
                ctlDividedReading.InitControl(ttpComSetting)
                ctlNegPosReverse.InitControl(ttpComSetting)
                ctlNoImageAreaErase.InitControl(ttpComSetting)
                ctlErase.InitControl(.OriginalErase, ttpComSetting)
                ' Unlike the other editors, the erase caption is written onto its inner check box
                ' chkData_Acs, after InitControl has run.
                ctlErase.chkData_Acs.Text = GetResource("ColumnName_Erase")
                ctlStamp.InitControl(ttpComSetting)
            End With

        End Sub
#End Region

    End Class

End Namespace
