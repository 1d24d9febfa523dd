Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of the file format and, for the scan line, how the pages go into files
''' (OutputPageMode "PerPage": a file per page, "AllPage": one file).
''' </summary>
Public Class UCtlDetailFileFormat

    ''' <summary>Raised when the format or the page mode changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    Private myParameterInfo As CParameterInfo
    ''' <summary>The values given to SetData; they stay where nothing is chosen.</summary>
    Private myFileFormat As String = ""
    Private myPageMode As String = ""
#End Region

#Region "Method"
    ''' <summary>The parameter info gives the page mode names.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objToolTip As ToolTip)
        myParameterInfo = objParameterInfo
        rdoPerPage_Acs.Text = myParameterInfo.GetPageFormatSettingName("PerPage")
        rdoAllPage_Acs.Text = myParameterInfo.GetPageFormatSettingName("AllPage")
        GUI.UserComponent.CComboBox.InitControl(Nothing, cmbData, lblTitle, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoPerPage_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoAllPage_Acs, objToolTip)
    End Sub

    ''' <summary>Fills the format list with CComboBoxListItem entries.</summary>
    Public Sub InitCombo(ByVal objItemList As ArrayList)
        cmbData.Items.Clear()
        For Each objItem As CComboBoxListItem In objItemList
            cmbData.Items.Add(objItem)
        Next
    End Sub

    ''' <summary>The page mode is offered for the scan line only.</summary>
    Public Sub SetData(ByVal strFileFormat As String, ByVal strPageMode As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType)
        myFileFormat = strFileFormat
        myPageMode = strPageMode
        cmbData.SelectedIndex = UCtlDetailCombo.IndexOfValue(cmbData, strFileFormat)
        rdoPerPage_Acs.Checked = (strPageMode = "PerPage")
        rdoAllPage_Acs.Checked = (strPageMode = "AllPage")
        pnlPageMode.Visible = (enmSendGroupType = CEnumDefine.SendGroupType.Scan)
    End Sub

    Public Sub GetData(ByRef strFileFormat As String, ByRef strPageMode As String)
        strFileFormat = GetFileFormat()
        strPageMode = GetPageMode()
    End Sub

    ''' <summary>The comparison text of a format and page mode, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal strFileFormat As String, ByVal strPageMode As String) As String
        Return strFileFormat & "," & strPageMode
    End Function

    Public Function GetValue() As String
        Return CreateValueList(GetFileFormat(), GetPageMode())
    End Function

    ''' <summary>The format's display text, with the page mode's name where it is offered.</summary>
    Public Function GetText() As String
        Dim strText As String = ""
        If cmbData.SelectedItem IsNot Nothing Then
            strText = CType(cmbData.SelectedItem, CComboBoxListItem).DisplayMember
        End If
        If pnlPageMode.Visible AndAlso GetPageMode() <> "" Then
            strText = strText & " / " & myParameterInfo.GetPageFormatSettingName(GetPageMode())
        End If
        Return strText
    End Function

    Private Function GetFileFormat() As String
        If cmbData.SelectedItem Is Nothing Then
            Return myFileFormat
        End If
        Return CType(cmbData.SelectedItem, CComboBoxListItem).ValueMember
    End Function

    Private Function GetPageMode() As String
        If rdoPerPage_Acs.Checked Then
            Return "PerPage"
        ElseIf rdoAllPage_Acs.Checked Then
            Return "AllPage"
        End If
        Return myPageMode
    End Function
#End Region

#Region "Event"
    Private Sub cmbData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbData.SelectedIndexChanged
        RaiseEvent DataChanged(Me, e)
    End Sub

    ''' <summary>Only the button that becomes checked raises DataChanged.</summary>
    Private Sub rdoPageMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPerPage_Acs.CheckedChanged, rdoAllPage_Acs.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me, e)
        End If
    End Sub
#End Region

End Class
End Namespace
