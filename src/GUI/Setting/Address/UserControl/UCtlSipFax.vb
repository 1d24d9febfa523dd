' Edits the destination of a SIP fax entry, which is a single phone-number field. ObjectToGUI
' copies PhoneNumber from a CSipFaxMode into the text box, and GUIToObject writes the box text
' back. InitControl applies the definition's input rules and labels to that box.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Address

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSipFax

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        myInit()
    End Sub

    Private Sub myInit()

    End Sub

    Public Sub ObjectToGUI(ByVal objSipFaxMode As Parameter.CSipFaxMode)

        With objSipFaxMode
            txtPhoneNumber.Text = .PhoneNumber
        End With

    End Sub

    Public Sub GUIToObject(ByRef objSipFaxMode As Parameter.CSipFaxMode)

        With objSipFaxMode
            .PhoneNumber = txtPhoneNumber.Text
        End With

    End Sub

    Public Sub InitControl(ByVal objDefine As Parameter.Abbr.CSipFaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        ' The box gets the Number_Alphabet_Symbol input type and is tied to its own label, the
        ' required-field label and the shared tooltip.
        txtPhoneNumber.InitControl(objDefine.PhoneNumber, PsaInputText.ControlType.Number_Alphabet_Symbol, lblPhoneNumber_Acs, objLabelNecessary, objToolTip)
    End Sub

End Class
End Namespace
