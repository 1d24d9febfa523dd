Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Address panel of the FTP send mode: server, port, user, password, folder and the anonymous,
''' proxy and passive switches (FtpServerMode; the switches are "True"/"False" texts).
''' </summary>
Public Class UCtlFtp

#Region "Method"
    ''' <summary>
    ''' Each text box is tied to its definition entry, the kind of characters it accepts (the host
    ''' takes letters, digits and symbols, the port digits only) and its own caption label; the
    ''' necessary-mark label and the tooltip are shared by all five boxes.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CFtpServerMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        txtHost.InitControl(objDefine.Address, PsaInputText.ControlType.Number_Alphabet_Symbol, lblHost_Acs, objLabelNecessary, objToolTip)
        txtPortNo.InitControl(objDefine.PortNo, PsaInputText.ControlType.Number, lblPortNo_Acs, objLabelNecessary, objToolTip)
        txtUserID.InitControl(objDefine.User, PsaInputText.ControlType.InputText, lblUserID_Acs, objLabelNecessary, objToolTip)
        txtPassword.InitControl(objDefine.Password, PsaInputText.ControlType.InputText, lblPassword_Acs, objLabelNecessary, objToolTip)
        txtFilePath.InitControl(objDefine.Folder, PsaInputText.ControlType.InputText, lblFilePath_Acs, objLabelNecessary, objToolTip)

        ' The three switches have no definition entry, so they get only the shared tooltip.
        CCheckBox.InitControl(chkAnonymous_Acs, objToolTip)
        CCheckBox.InitControl(chkProxy_Acs, objToolTip)
        CCheckBox.InitControl(chkPassive_Acs, objToolTip)
    End Sub

    Public Sub ObjectToGUI(ByVal objFtpServerMode As DataObjectV23.Device.Address.Parameter.CFtpServerMode)
        With objFtpServerMode
            txtHost.Text = .Address
            txtPortNo.Text = .PortNo
            txtUserID.Text = .User
            txtPassword.Text = .Password
            txtFilePath.Text = .Folder
            ' The switches are stored as text, so IsTrueText turns each into a check state;
            ' anything other than "True" in any letter case, including an empty text, leaves the
            ' box unchecked.
            chkAnonymous_Acs.Checked = IsTrueText(.Anonymous)
            chkProxy_Acs.Checked = IsTrueText(.Proxy)
            chkPassive_Acs.Checked = IsTrueText(.Passive)
        End With
    End Sub

    ''' <summary>
    ''' Only the object's members are written; the caller's reference is never replaced.
    ''' </summary>
    Public Sub GUIToObject(ByRef objFtpServerMode As DataObjectV23.Device.Address.Parameter.CFtpServerMode)
        With objFtpServerMode
            .Address = txtHost.Text
            .PortNo = txtPortNo.Text
            .User = txtUserID.Text
            .Password = txtPassword.Text
            .Folder = txtFilePath.Text
            ' Boolean.ToString writes "True" or "False", the same texts IsTrueText reads back, so
            ' loading and saving without edits keeps each switch as it was.
            .Anonymous = chkAnonymous_Acs.Checked.ToString
            .Proxy = chkProxy_Acs.Checked.ToString
            .Passive = chkPassive_Acs.Checked.ToString
        End With
    End Sub

    Private Shared Function IsTrueText(ByVal strValue As String) As Boolean
        ' The compare ignores case, so "true" and "TRUE" both match Boolean.TrueString; Nothing
        ' sorts before any string, so it gives False.
        Return String.Compare(strValue, Boolean.TrueString, True) = 0
    End Function
#End Region

End Class
End Namespace
