Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of the binding side of the original: detected by the device (the automatic
''' box) or "Left" / "Top". Its names depend on the key's line.
''' </summary>
Public Class UCtlDetailBindDirection

    ''' <summary>Raised when the automatic box or the side changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    Private myParameterInfo As CParameterInfo
    Private mySendGroupType As CEnumDefine.SendGroupType
    ''' <summary>The side given to SetData; it stays while no side is chosen.</summary>
    Private myDirection As String = ""
#End Region

#Region "Method"
    ''' <summary>The parameter info gives the automatic text and the sides' names.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objToolTip As ToolTip)
        myParameterInfo = objParameterInfo
        chkEnabled_Acs.Text = myParameterInfo.MsgFuncAUTO
        GUI.UserComponent.CCheckBox.InitControl(chkEnabled_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoLeft_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoTop_Acs, objToolTip)
    End Sub

    Public Sub SetData(ByVal blnAuto As Boolean, ByVal strDirection As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType)
        mySendGroupType = enmSendGroupType
        myDirection = strDirection
        rdoLeft_Acs.Text = myParameterInfo.GetBindDirectionName("Left", enmSendGroupType)
        rdoTop_Acs.Text = myParameterInfo.GetBindDirectionName("Top", enmSendGroupType)
        rdoLeft_Acs.Checked = (strDirection = "Left")
        rdoTop_Acs.Checked = (strDirection = "Top")
        chkEnabled_Acs.Checked = blnAuto
        pnlDirection.Enabled = Not blnAuto
    End Sub

    ''' <summary>The binding is in use (blnEnable) when it is automatic or a side is chosen.</summary>
    Public Sub GetData(ByRef blnAuto As Boolean, ByRef strDirection As String, ByRef blnEnable As Boolean)
        blnAuto = chkEnabled_Acs.Checked
        strDirection = GetDirection()
        blnEnable = blnAuto OrElse strDirection <> ""
    End Sub

    ''' <summary>The comparison text of the automatic flag and the side, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal blnAuto As Boolean, ByVal strDirection As String) As String
        Return CStr(blnAuto) & "," & strDirection
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkEnabled_Acs.Checked, GetDirection())
    End Function

    Public Function GetText(ByVal strAuto As String) As String
        If chkEnabled_Acs.Checked Then
            Return strAuto
        End If
        Return myParameterInfo.GetBindDirectionName(GetDirection(), mySendGroupType)
    End Function

    Private Function GetDirection() As String
        If rdoLeft_Acs.Checked Then
            Return "Left"
        ElseIf rdoTop_Acs.Checked Then
            Return "Top"
        End If
        Return myDirection
    End Function
#End Region

#Region "Event"
    Private Sub chkEnabled_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabled_Acs.CheckedChanged
        pnlDirection.Enabled = Not chkEnabled_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    ''' <summary>Only the button that becomes checked raises DataChanged.</summary>
    Private Sub rdoDirection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoLeft_Acs.CheckedChanged, rdoTop_Acs.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me, e)
        End If
    End Sub
#End Region

End Class
End Namespace
