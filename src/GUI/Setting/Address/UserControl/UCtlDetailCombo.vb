Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of one setting chosen from a list (resolution, original image, density, ...).
''' The list holds CComboBoxListItem entries: the value is stored, the display text is shown.
''' </summary>
Public Class UCtlDetailCombo

    ''' <summary>Raised when another entry is chosen.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    ''' <summary>The value given to SetData; it stays when the list has no entry for it.</summary>
    Private myValue As String = ""
#End Region

#Region "Property"
    Public Property TitleText() As String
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
        GUI.UserComponent.CComboBox.InitControl(Nothing, cmbData, lblTitle, objToolTip)
    End Sub

    ''' <summary>Fills the list with CComboBoxListItem entries.</summary>
    Public Sub InitCombo(ByVal objItemList As ArrayList)
        cmbData.Items.Clear()
        For Each objItem As CComboBoxListItem In objItemList
            cmbData.Items.Add(objItem)
        Next
    End Sub

    ''' <summary>Chooses the entry whose value is strValue (none when the list has no such entry).</summary>
    Public Sub SetData(ByVal strValue As String)
        myValue = strValue
        cmbData.SelectedIndex = IndexOfValue(cmbData, strValue)
    End Sub

    Public Sub GetData(ByRef strValue As String)
        strValue = GetValue()
    End Sub

    ''' <summary>The value of the chosen entry; with none chosen, the value given to SetData.</summary>
    Public Function GetValue() As String
        If cmbData.SelectedItem Is Nothing Then
            Return myValue
        End If
        Return CType(cmbData.SelectedItem, CComboBoxListItem).ValueMember
    End Function

    ''' <summary>The display text of the chosen entry ("" with none chosen).</summary>
    Public Function GetText() As String
        If cmbData.SelectedItem Is Nothing Then
            Return ""
        End If
        Return CType(cmbData.SelectedItem, CComboBoxListItem).DisplayMember
    End Function

    ''' <summary>
    ''' The position of the entry whose value is strValue in a list of CComboBoxListItem entries
    ''' (letter case ignored), -1 when there is none.
    ''' </summary>
    Friend Shared Function IndexOfValue(ByVal cmbTarget As ComboBox, ByVal strValue As String) As Integer
        For intIndex As Integer = 0 To cmbTarget.Items.Count - 1
            If String.Compare(CType(cmbTarget.Items(intIndex), CComboBoxListItem).ValueMember, strValue, True) = 0 Then
                Return intIndex
            End If
        Next
        Return -1
    End Function
#End Region

#Region "Event"
    Private Sub cmbData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbData.SelectedIndexChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
