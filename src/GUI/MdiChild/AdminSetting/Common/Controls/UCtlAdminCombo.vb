Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Controls
''' <summary>
''' One choice item of an administrator setting screen: its caption and a list of the choices
''' (CComboBoxListItem: the value the data keeps and the text shown).
''' </summary>
Public Class UCtlAdminCombo

    ''' <summary>The user changed the value.</summary>
    Public Event ValueChanged As EventHandler

    ''' <summary>The value shown last when it is none of the choices.</summary>
    Private myOtherValue As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Property"
    ''' <summary>The caption shown before the list.</summary>
    Public Property Caption() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property
#End Region

#Region "Public method"
    ''' <summary>Sets the list up with its choices; blnEnabled lets the user choose.</summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal objItemList As ArrayList, _
                           ByVal objToolTip As ToolTip, ByVal objParameterInfo As CParameterInfo, _
                           ByVal blnEnabled As Boolean)
        CComboBox.InitControl(objDefineItem, cmbValue, lblCaption, objToolTip)
        cmbValue.Items.Clear()
        cmbValue.Items.AddRange(objItemList.ToArray())
        cmbValue.Enabled = blnEnabled
    End Sub

    ''' <summary>Selects the choice of a value (none when it is not a choice); ValueChanged is raised for it too.</summary>
    Public Sub SetValue(ByVal strValue As String)
        myOtherValue = strValue
        For intIndex As Integer = 0 To cmbValue.Items.Count - 1
            If DirectCast(cmbValue.Items(intIndex), CComboBoxListItem).ValueMember = strValue Then
                cmbValue.SelectedIndex = intIndex
                Return
            End If
        Next
        cmbValue.SelectedIndex = -1
    End Sub

    ''' <summary>The value of the chosen entry as the data keeps it.</summary>
    Public Function GetValue() As String
        If cmbValue.SelectedItem Is Nothing Then
            Return myOtherValue
        End If
        Return DirectCast(cmbValue.SelectedItem, CComboBoxListItem).ValueMember
    End Function

    ''' <summary>The text of the chosen entry.</summary>
    Public Function GetText() As String
        If cmbValue.SelectedItem Is Nothing Then
            Return myOtherValue
        End If
        Return DirectCast(cmbValue.SelectedItem, CComboBoxListItem).DisplayMember
    End Function
#End Region

#Region "イベント"
    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbValue.SelectedIndexChanged
        RaiseEvent ValueChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
