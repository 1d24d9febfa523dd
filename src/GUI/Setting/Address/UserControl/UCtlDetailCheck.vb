Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of one on/off setting (full range image, thick original, quick send, ...).
''' </summary>
Public Class UCtlDetailCheck

    ''' <summary>Raised when the box is checked or cleared.</summary>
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
    Public Sub InitControl(ByVal objToolTip As ToolTip)
        GUI.UserComponent.CCheckBox.InitControl(chkData_Acs, objToolTip)
    End Sub

    Public Sub SetData(ByVal blnValue As Boolean)
        chkData_Acs.Checked = blnValue
    End Sub

    Public Sub GetData(ByRef blnValue As Boolean)
        blnValue = chkData_Acs.Checked
    End Sub

    ''' <summary>"True" or "False", as CStr gives for the stored flag.</summary>
    Public Function GetValue() As String
        Return CStr(chkData_Acs.Checked)
    End Function

    Public Function GetText(ByVal strOn As String, ByVal strOff As String) As String
        If chkData_Acs.Checked Then
            Return strOn
        End If
        Return strOff
    End Function
#End Region

#Region "Event"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
