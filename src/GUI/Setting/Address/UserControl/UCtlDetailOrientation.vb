Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of the side the top of the original faces ("Top", "Bottom", "Left", "Right").
''' </summary>
Public Class UCtlDetailOrientation

    ''' <summary>Raised when another direction is chosen.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    ''' <summary>
    ''' Set by InitControl and read by GetText, so InitControl must run before GetText is called.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    ''' <summary>The value given to SetData; it stays while no direction is chosen.</summary>
    Private myValue As String = ""
#End Region

#Region "Method"
    ''' <summary>The parameter info gives the directions' names.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objToolTip As ToolTip)
        ' The buttons and GetText take their names from the same GetOrientationName call, so the
        ' summary text matches the chosen button's label.
        myParameterInfo = objParameterInfo
        rdoTop_Acs.Text = myParameterInfo.GetOrientationName("Top")
        rdoBottom_Acs.Text = myParameterInfo.GetOrientationName("Bottom")
        rdoLeft_Acs.Text = myParameterInfo.GetOrientationName("Left")
        rdoRight_Acs.Text = myParameterInfo.GetOrientationName("Right")
        GUI.UserComponent.CRadioButton.InitControl(rdoTop_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoBottom_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoLeft_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoRight_Acs, objToolTip)
    End Sub

    ''' <summary>
    ''' Matching is exact and case-sensitive: SetData("top") checks no button, and GetValue then
    ''' returns "top" from myValue unchanged.
    ''' </summary>
    Public Sub SetData(ByVal strDirection As String)
        myValue = strDirection
        rdoTop_Acs.Checked = (strDirection = "Top")
        rdoBottom_Acs.Checked = (strDirection = "Bottom")
        rdoLeft_Acs.Checked = (strDirection = "Left")
        rdoRight_Acs.Checked = (strDirection = "Right")
    End Sub

    ''' <summary>
    ''' Gives the same value as GetValue, so a saved direction that matches no button is written
    ''' back unchanged.
    ''' </summary>
    Public Sub GetData(ByRef strDirection As String)
        strDirection = GetValue()
    End Sub

    ''' <summary>
    ''' Tests the buttons in a fixed order and returns the first one checked; with none checked,
    ''' e.g. after SetData(""), it returns the value given to SetData.
    ''' </summary>
    Public Function GetValue() As String
        If rdoTop_Acs.Checked Then
            Return "Top"
        ElseIf rdoBottom_Acs.Checked Then
            Return "Bottom"
        ElseIf rdoLeft_Acs.Checked Then
            Return "Left"
        ElseIf rdoRight_Acs.Checked Then
            Return "Right"
        End If
        Return myValue
    End Function

    ''' <summary>
    ''' With no button checked, the stored value is passed to GetOrientationName as is.
    ''' </summary>
    Public Function GetText() As String
        Return myParameterInfo.GetOrientationName(GetValue())
    End Function
#End Region

#Region "Event"
    ''' <summary>Only the button that becomes checked raises DataChanged.</summary>
    Private Sub rdoDirection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTop_Acs.CheckedChanged, rdoBottom_Acs.CheckedChanged, rdoLeft_Acs.CheckedChanged, rdoRight_Acs.CheckedChanged
        ' A switch from Top to Left fires CheckedChanged on both buttons; this test makes it
        ' report once.
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me, e)
        End If
    End Sub
#End Region

End Class
End Namespace
