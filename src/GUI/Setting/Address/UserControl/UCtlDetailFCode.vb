Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of F-code sending: on or off, the sub-address (SUB) and the password (PWD).
''' </summary>
Public Class UCtlDetailFCode

    ''' <summary>Raised when the box or a text changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Property"
    ''' <summary>The setting's name, shown as the check box's text.</summary>
    Public Property TitleText() As String
        Get
            Return chkData_Acs.Text
        End Get
        Set(ByVal value As String)
            chkData_Acs.Text = value
        End Set
    End Property

    Public Property TitleTextSUB() As String
        Get
            Return lblSUB_Acs.Text
        End Get
        Set(ByVal value As String)
            lblSUB_Acs.Text = value
        End Set
    End Property

    Public Property TitleTextPWD() As String
        Get
            Return lblPWD_Acs.Text
        End Get
        Set(ByVal value As String)
            lblPWD_Acs.Text = value
        End Set
    End Property

    Public Property HelpText() As String
        Get
            Return lblHelp.Text
        End Get
        Set(ByVal value As String)
            lblHelp.Text = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>The definition items give the texts' lengths.</summary>
    Public Sub InitControl(ByVal objSUB As CDefineItem, ByVal objPWD As CDefineItem, ByVal objToolTip As ToolTip)
        GUI.UserComponent.CCheckBox.InitControl(chkData_Acs, objToolTip)
        txtSUB.InitControl(objSUB, GUI.UserComponent.PsaInputText.ControlType.Number_Alphabet_Symbol, lblSUB_Acs, Nothing, objToolTip)
        txtPWD.InitControl(objPWD, GUI.UserComponent.PsaInputText.ControlType.Number_Alphabet_Symbol, lblPWD_Acs, Nothing, objToolTip)
    End Sub

    Public Sub SetData(ByVal blnEnable As Boolean, ByVal strSUB As String, ByVal strPWD As String)
        txtSUB.Text = strSUB
        txtPWD.Text = strPWD
        chkData_Acs.Checked = blnEnable
        pnlCode.Enabled = blnEnable
    End Sub

    Public Sub GetData(ByRef blnEnable As Boolean, ByRef strSUB As String, ByRef strPWD As String)
        blnEnable = chkData_Acs.Checked
        strSUB = txtSUB.Text
        strPWD = txtPWD.Text
    End Sub

    ''' <summary>
    ''' The comparison text of the three values, as GetValue gives it. Texts that are not used
    ''' (F-code off) are left out.
    ''' </summary>
    Public Function CreateValueList(ByVal blnEnable As Boolean, ByVal strSUB As String, ByVal strPWD As String) As String
        If Not blnEnable Then
            Return CStr(blnEnable)
        End If
        Return CStr(blnEnable) & "," & strSUB & "," & strPWD
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkData_Acs.Checked, txtSUB.Text, txtPWD.Text)
    End Function

    ''' <summary>strOff when F-code is off, otherwise SUB and PWD.</summary>
    Public Function GetText(ByVal strOff As String) As String
        If Not chkData_Acs.Checked Then
            Return strOff
        End If
        Return lblSUB_Acs.Text & " " & txtSUB.Text & " / " & lblPWD_Acs.Text & " " & txtPWD.Text
    End Function
#End Region

#Region "Event"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        pnlCode.Enabled = chkData_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUB.TextChanged, txtPWD.TextChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
