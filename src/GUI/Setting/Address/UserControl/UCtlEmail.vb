Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Address panel of the e-mail send mode: the destination mail address (EmailMode.ToInfo).
''' </summary>
Public Class UCtlEmail

#Region "Method"
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CEmailMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.Number_Alphabet_Symbol, lblAddress_Acs, objLabelNecessary, objToolTip)
    End Sub

    Public Sub ObjectToGUI(ByVal objEmailMode As DataObjectV23.Device.Address.Parameter.CEmailMode)
        txtAddress.Text = objEmailMode.ToInfo
    End Sub

    ''' <summary>
    ''' Only the object's ToInfo is written; the caller's reference is never replaced.
    ''' </summary>
    Public Sub GUIToObject(ByRef objEmailMode As DataObjectV23.Device.Address.Parameter.CEmailMode)
        objEmailMode.ToInfo = txtAddress.Text
    End Sub
#End Region

End Class
End Namespace
