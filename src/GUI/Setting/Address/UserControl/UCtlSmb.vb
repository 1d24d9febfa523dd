Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Address panel of the SMB send mode: host, user, password and folder (SmbMode).
''' </summary>
Public Class UCtlSmb

#Region "Method"
    ''' <summary>
    ''' Like the FTP panel without a port or switches: the host takes letters, digits and symbols,
    ''' the other boxes any input text, and all share the necessary-mark label and the tooltip.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CSmbMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        txtHost.InitControl(objDefine.Host, PsaInputText.ControlType.Number_Alphabet_Symbol, lblHost_Acs, objLabelNecessary, objToolTip)
        txtUserID.InitControl(objDefine.User, PsaInputText.ControlType.InputText, lblUserID_Acs, objLabelNecessary, objToolTip)
        txtPassword.InitControl(objDefine.Password, PsaInputText.ControlType.InputText, lblPassword_Acs, objLabelNecessary, objToolTip)
        txtFilePath.InitControl(objDefine.Folder, PsaInputText.ControlType.InputText, lblFilePath_Acs, objLabelNecessary, objToolTip)
    End Sub

    ''' <summary>
    ''' The four stored texts are copied into the boxes unchanged.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal objSmbMode As DataObjectV23.Device.Address.Parameter.CSmbMode)
        With objSmbMode
            txtHost.Text = .Host
            txtUserID.Text = .User
            txtPassword.Text = .Password
            txtFilePath.Text = .Folder
        End With
    End Sub

    ''' <summary>
    ''' Only the object's members are written; the caller's reference is never replaced.
    ''' </summary>
    Public Sub GUIToObject(ByRef objSmbMode As DataObjectV23.Device.Address.Parameter.CSmbMode)
        ' The box texts are written exactly as typed; nothing is trimmed or checked here.
        With objSmbMode
            .Host = txtHost.Text
            .User = txtUserID.Text
            .Password = txtPassword.Text
            .Folder = txtFilePath.Text
        End With
    End Sub
#End Region

End Class
End Namespace
