Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of a setting that is either automatic or chosen from a list (colour, background
''' density). With the automatic box checked the list is not used.
''' </summary>
Public Class UCtlDetailCheckCombo

    ''' <summary>Raised when the box or the chosen entry changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    ''' <summary>The value given to SetData; it stays when the list has no entry for it.</summary>
    Private myValue As String = ""
#End Region

#Region "Property"
    ''' <summary>The text of the automatic box.</summary>
    Public Property CheckText() As String
        Get
            Return chkData_Acs.Text
        End Get
        Set(ByVal value As String)
            chkData_Acs.Text = value
        End Set
    End Property

    ''' <summary>The setting's name, shown above the list.</summary>
    Public Property LabelText() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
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
        GUI.UserComponent.CComboBox.InitControl(Nothing, cmbData, lblTitle, objToolTip)
    End Sub

    ''' <summary>Fills the list with CComboBoxListItem entries.</summary>
    Public Sub InitCombo(ByVal objItemList As ArrayList)
        cmbData.Items.Clear()
        For Each objItem As CComboBoxListItem In objItemList
            cmbData.Items.Add(objItem)
        Next
    End Sub

    Public Sub SetData(ByVal blnAuto As Boolean, ByVal strValue As String)
        myValue = strValue
        cmbData.SelectedIndex = UCtlDetailCombo.IndexOfValue(cmbData, strValue)
        chkData_Acs.Checked = blnAuto
        cmbData.Enabled = Not blnAuto
    End Sub

    Public Sub GetData(ByRef blnAuto As Boolean, ByRef strValue As String)
        blnAuto = chkData_Acs.Checked
        strValue = GetComboValue()
    End Sub

    ''' <summary>The comparison text of a pair of values, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal blnAuto As Boolean, ByVal strValue As String) As String
        Return CStr(blnAuto) & "," & strValue
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkData_Acs.Checked, GetComboValue())
    End Function

    ''' <summary>strAuto when automatic, otherwise the chosen entry's display text.</summary>
    Public Function GetText(ByVal strAuto As String) As String
        If chkData_Acs.Checked Then
            Return strAuto
        End If
        If cmbData.SelectedItem Is Nothing Then
            Return ""
        End If
        Return CType(cmbData.SelectedItem, CComboBoxListItem).DisplayMember
    End Function

    Private Function GetComboValue() As String
        If cmbData.SelectedItem Is Nothing Then
            Return myValue
        End If
        Return CType(cmbData.SelectedItem, CComboBoxListItem).ValueMember
    End Function
#End Region

#Region "Event"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        cmbData.Enabled = Not chkData_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub cmbData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbData.SelectedIndexChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
