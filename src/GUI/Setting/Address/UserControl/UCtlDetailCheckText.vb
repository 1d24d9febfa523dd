Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of a setting that is switched on with a text (notification e-mail address,
''' password send). The text can be edited while the box is checked.
''' </summary>
Public Class UCtlDetailCheckText

    ''' <summary>Raised when the box or the text changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Property"
    Public Property CheckText() As String
        Get
            Return chkData_Acs.Text
        End Get
        Set(ByVal value As String)
            chkData_Acs.Text = value
        End Set
    End Property

    ''' <summary>The caption of the text.</summary>
    Public Property LabelText() As String
        Get
            Return lblItem_Acs.Text
        End Get
        Set(ByVal value As String)
            lblItem_Acs.Text = value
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
    ''' <summary>The definition item gives the text's length.</summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal objToolTip As ToolTip)
        GUI.UserComponent.CCheckBox.InitControl(chkData_Acs, objToolTip)
        txtItem.InitControl(objDefineItem, GUI.UserComponent.PsaInputText.ControlType.Number_Alphabet_Symbol, lblItem_Acs, Nothing, objToolTip)
    End Sub

    Public Sub SetData(ByVal blnEnable As Boolean, ByVal strText As String)
        txtItem.Text = strText
        chkData_Acs.Checked = blnEnable
        txtItem.Enabled = blnEnable
    End Sub

    Public Sub GetData(ByRef blnEnable As Boolean, ByRef strText As String)
        blnEnable = chkData_Acs.Checked
        strText = txtItem.Text
    End Sub

    ''' <summary>
    ''' The comparison text of the flag and the text, as GetValue gives it. A text that is not
    ''' used (box cleared) is left out.
    ''' </summary>
    Public Function CreateValueList(ByVal blnEnable As Boolean, ByVal strText As String) As String
        If Not blnEnable Then
            Return CStr(blnEnable)
        End If
        Return CStr(blnEnable) & "," & strText
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkData_Acs.Checked, txtItem.Text)
    End Function

    ''' <summary>strOff when the box is cleared, otherwise the text.</summary>
    Public Function GetText(ByVal strOff As String) As String
        If Not chkData_Acs.Checked Then
            Return strOff
        End If
        Return txtItem.Text
    End Function
#End Region

#Region "Event"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        txtItem.Enabled = chkData_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
