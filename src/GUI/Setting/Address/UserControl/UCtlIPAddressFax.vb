Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Address panel of the IP address fax send mode: the receiver's address and port
''' (IPAddressFaxMode).
''' </summary>
Public Class UCtlIPAddressFax

#Region "Method"
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIPAddressFaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        txtHost.InitControl(objDefine.Host, PsaInputText.ControlType.Number_Alphabet_Symbol, lblHost_Acs, objLabelNecessary, objToolTip)
        txtPortNumber.InitControl(objDefine.PortNo, PsaInputText.ControlType.Number, lblPortNumber_Acs, objLabelNecessary, objToolTip)
    End Sub

    Public Sub ObjectToGUI(ByVal objIPAddressFaxMode As DataObjectV23.Device.Address.Parameter.CIPAddressFaxMode)
        With objIPAddressFaxMode
            txtHost.Text = .Host
            txtPortNumber.Text = .PortNo
        End With
    End Sub

    ''' <summary>
    ''' Only the object's members are written; the caller's reference is never replaced.
    ''' </summary>
    Public Sub GUIToObject(ByRef objIPAddressFaxMode As DataObjectV23.Device.Address.Parameter.CIPAddressFaxMode)
        With objIPAddressFaxMode
            .Host = txtHost.Text
            .PortNo = txtPortNumber.Text
        End With
    End Sub
#End Region

End Class
End Namespace
