Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of a setting with two values, one radio button each. SetData_SpecialOrigin
''' sets it up for the special original ("None" or "MixedOrigin": originals of mixed sizes).
''' </summary>
Public Class UCtlDetailRdoSelect_2item

    ''' <summary>Raised when the other value is chosen.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    Private myParameterInfo As CParameterInfo
    ''' <summary>The values behind the two buttons.</summary>
    Private myValue1 As String = ""
    Private myValue2 As String = ""
    ''' <summary>The value given to SetData; it stays while neither button is checked.</summary>
    Private myValue As String = ""
#End Region

#Region "Method"
    ''' <summary>The parameter info gives the values' names.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objToolTip As ToolTip)
        myParameterInfo = objParameterInfo
        GUI.UserComponent.CRadioButton.InitControl(rdoItem1_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoItem2_Acs, objToolTip)
    End Sub

    ''' <summary>Offers "None" and "MixedOrigin" and checks the one given.</summary>
    Public Sub SetData_SpecialOrigin(ByVal strValue As String)
        myValue1 = "None"
        myValue2 = "MixedOrigin"
        rdoItem1_Acs.Text = myParameterInfo.GetSpecialOriginName(myValue1)
        rdoItem2_Acs.Text = myParameterInfo.GetSpecialOriginName(myValue2)
        myValue = strValue
        rdoItem1_Acs.Checked = (strValue = myValue1)
        rdoItem2_Acs.Checked = (strValue = myValue2)
    End Sub

    Public Sub GetData(ByRef strValue As String)
        strValue = GetValue()
    End Sub

    Public Function GetValue() As String
        If rdoItem1_Acs.Checked Then
            Return myValue1
        ElseIf rdoItem2_Acs.Checked Then
            Return myValue2
        End If
        Return myValue
    End Function

    ''' <summary>The checked button's text ("" while neither is checked).</summary>
    Public Function GetText() As String
        If rdoItem1_Acs.Checked Then
            Return rdoItem1_Acs.Text
        ElseIf rdoItem2_Acs.Checked Then
            Return rdoItem2_Acs.Text
        End If
        Return ""
    End Function
#End Region

#Region "Event"
    ''' <summary>Only the button that becomes checked raises DataChanged.</summary>
    Private Sub rdoItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoItem1_Acs.CheckedChanged, rdoItem2_Acs.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me, e)
        End If
    End Sub
#End Region

End Class
End Namespace
