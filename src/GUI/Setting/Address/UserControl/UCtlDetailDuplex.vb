Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of the sides read: one side, both sides, or a cover page then both sides
''' (IsDuplexMode and IsCoverAndDuplex both on).
''' </summary>
Public Class UCtlDetailDuplex

    ''' <summary>Raised when another choice is made.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    Private myParameterInfo As CParameterInfo
#End Region

#Region "Method"
    ''' <summary>The parameter info gives the choices' names.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objToolTip As ToolTip)
        myParameterInfo = objParameterInfo
        rdoOneSide_Acs.Text = myParameterInfo.GetDuplexName(False, False)
        rdoBothSide_Acs.Text = myParameterInfo.GetDuplexName(True, False)
        rdoCoverDuplex_Acs.Text = myParameterInfo.GetDuplexName(True, True)
        GUI.UserComponent.CRadioButton.InitControl(rdoOneSide_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoBothSide_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoCoverDuplex_Acs, objToolTip)
    End Sub

    ''' <summary>The cover choice wins over the duplex flag, as in the displayed name.</summary>
    Public Sub SetData(ByVal blnDuplex As Boolean, ByVal blnCoverAndDuplex As Boolean)
        If blnCoverAndDuplex Then
            rdoCoverDuplex_Acs.Checked = True
        ElseIf blnDuplex Then
            rdoBothSide_Acs.Checked = True
        Else
            rdoOneSide_Acs.Checked = True
        End If
    End Sub

    Public Sub GetData(ByRef blnDuplex As Boolean, ByRef blnCoverAndDuplex As Boolean)
        blnDuplex = Not rdoOneSide_Acs.Checked
        blnCoverAndDuplex = rdoCoverDuplex_Acs.Checked
    End Sub

    ''' <summary>The comparison text of a pair of flags: "Cover", "Duplex" or "Simplex".</summary>
    Public Function CreateValueList(ByVal blnDuplex As Boolean, ByVal blnCoverAndDuplex As Boolean) As String
        If blnCoverAndDuplex Then
            Return "Cover"
        ElseIf blnDuplex Then
            Return "Duplex"
        End If
        Return "Simplex"
    End Function

    Public Function GetValue() As String
        Return CreateValueList(Not rdoOneSide_Acs.Checked, rdoCoverDuplex_Acs.Checked)
    End Function

    Public Function GetText() As String
        Return myParameterInfo.GetDuplexName(Not rdoOneSide_Acs.Checked, rdoCoverDuplex_Acs.Checked)
    End Function
#End Region

#Region "Event"
    ''' <summary>Only the button that becomes checked raises DataChanged.</summary>
    Private Sub rdoSide_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOneSide_Acs.CheckedChanged, rdoBothSide_Acs.CheckedChanged, rdoCoverDuplex_Acs.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me, e)
        End If
    End Sub
#End Region

End Class
End Namespace
