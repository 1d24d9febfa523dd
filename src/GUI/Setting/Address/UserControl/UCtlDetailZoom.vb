Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of the zoom: automatic, or the ratios across (X) and down (Y).
''' </summary>
Public Class UCtlDetailZoom

    ''' <summary>Raised when the box or a ratio changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Method"
    ''' <summary>The parameter info gives the automatic text; the definition items the ratios' lengths.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objX As CDefineItem, ByVal objY As CDefineItem, ByVal objToolTip As ToolTip)
        chkData_Acs.Text = objParameterInfo.MsgFuncAUTO
        GUI.UserComponent.CCheckBox.InitControl(chkData_Acs, objToolTip)
        txtX.InitControl(objX, GUI.UserComponent.PsaInputText.ControlType.Number_Alphabet_Symbol, lblX_Acs, Nothing, objToolTip)
        txtY.InitControl(objY, GUI.UserComponent.PsaInputText.ControlType.Number_Alphabet_Symbol, lblY_Acs, Nothing, objToolTip)
    End Sub

    Public Sub SetData(ByVal blnAuto As Boolean, ByVal strX As String, ByVal strY As String)
        txtX.Text = strX
        txtY.Text = strY
        chkData_Acs.Checked = blnAuto
        pnlRatio.Enabled = Not blnAuto
    End Sub

    Public Sub GetData(ByRef blnAuto As Boolean, ByRef strX As String, ByRef strY As String)
        blnAuto = chkData_Acs.Checked
        strX = txtX.Text
        strY = txtY.Text
    End Sub

    ''' <summary>The comparison text of the three values, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal blnAuto As Boolean, ByVal strX As String, ByVal strY As String) As String
        Return CStr(blnAuto) & "," & strX & "," & strY
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkData_Acs.Checked, txtX.Text, txtY.Text)
    End Function

    Public Function GetText(ByVal strAuto As String) As String
        If chkData_Acs.Checked Then
            Return strAuto
        End If
        Return txtX.Text & " x " & txtY.Text
    End Function
#End Region

#Region "Event"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        pnlRatio.Enabled = Not chkData_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub txtRatio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtX.TextChanged, txtY.TextChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
