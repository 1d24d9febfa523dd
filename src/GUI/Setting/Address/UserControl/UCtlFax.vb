Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Address panel of the fax send mode: the fax number (FaxMode) and the fax line settings of the
''' entry (FaxCommonMode; its switches are "True"/"False" texts). The line is offered only on a
''' device with a second fax line.
''' </summary>
Public Class UCtlFax

#Region "Declare"
    Private myIsFax2nd As Boolean
#End Region

#Region "Method"
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CFaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip, ByVal blnFax2nd As Boolean)
        txtNumber.InitControl(objDefine.PhoneNumber, PsaInputText.ControlType.Number_Alphabet_Symbol, lblNumber_Acs, objLabelNecessary, objToolTip)

        CCheckBox.InitControl(chkG3_Acs, objToolTip)
        CRadioButton.InitControl(rdoV34_Acs, objToolTip)
        CRadioButton.InitControl(rdoV34Off_Acs, objToolTip)
        CRadioButton.InitControl(rdoECM_Acs, objToolTip)
        CRadioButton.InitControl(rdoECMOff_Acs, objToolTip)
        CCheckBox.InitControl(chkComm_Acs, objToolTip)
        CCheckBox.InitControl(chkCheck_Acs, objToolTip)

        myIsFax2nd = blnFax2nd
        Library.CFormUtility.SetComboBoxItem(cmbCommLine, Utility.CAbbr.GetComLineItemList())
        lblCommLine_Acs.Visible = blnFax2nd
        cmbCommLine.Visible = blnFax2nd
    End Sub

    Public Sub ObjectToGUI(ByVal objFaxMode As DataObjectV23.Device.Address.Parameter.CFaxMode, ByVal objFaxCommonMode As DataObjectV23.Device.Address.Parameter.CFaxCommonMode)
        txtNumber.Text = objFaxMode.PhoneNumber

        With objFaxCommonMode
            chkG3_Acs.Checked = IsTrueText(.FaxCapability)
            rdoV34_Acs.Checked = IsTrueText(.V34Modem)
            rdoV34Off_Acs.Checked = Not rdoV34_Acs.Checked
            rdoECM_Acs.Checked = IsTrueText(.Ecm)
            rdoECMOff_Acs.Checked = Not rdoECM_Acs.Checked
            chkComm_Acs.Checked = IsTrueText(.Overseas)
            chkCheck_Acs.Checked = IsTrueText(.Check)
            If myIsFax2nd Then
                cmbCommLine.SelectedValue = .CommLine.CommLine
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only the objects' members are written; the caller's references are never replaced. A
    ''' switch is written only when the screen differs from it, so an empty text stays empty.
    ''' </summary>
    Public Sub GUIToObject(ByRef objFaxMode As DataObjectV23.Device.Address.Parameter.CFaxMode, ByRef objFaxCommonMode As DataObjectV23.Device.Address.Parameter.CFaxCommonMode)
        objFaxMode.PhoneNumber = txtNumber.Text

        With objFaxCommonMode
            SetFlagText(.FaxCapability, chkG3_Acs.Checked)
            SetFlagText(.V34Modem, rdoV34_Acs.Checked)
            SetFlagText(.Ecm, rdoECM_Acs.Checked)
            SetFlagText(.Overseas, chkComm_Acs.Checked)
            SetFlagText(.Check, chkCheck_Acs.Checked)
            If myIsFax2nd AndAlso cmbCommLine.SelectedValue IsNot Nothing Then
                .CommLine.CommLine = CStr(cmbCommLine.SelectedValue)
            End If
        End With
    End Sub

    Private Shared Function IsTrueText(ByVal strValue As String) As Boolean
        Return String.Compare(strValue, Boolean.TrueString, True) = 0
    End Function

    Private Shared Sub SetFlagText(ByRef strValue As String, ByVal blnValue As Boolean)
        If IsTrueText(strValue) <> blnValue Then
            strValue = blnValue.ToString
        End If
    End Sub
#End Region

End Class
End Namespace
