Namespace GUI.Setting.Authentication.Track.Template
''' <summary>
''' Lets the user pick the host's account template a new account starts from; the default template
''' is selected first.
''' </summary>
Public Class FList

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    Private myTemplateList As InterfaceDefine.Template.CTrackTemplateCollection
    Private mySelectedTemplate As InterfaceDefine.Template.CTrackTemplate
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub
#End Region

#Region "Property"
    ''' <summary>The template chosen; Nothing until OK.</summary>
    Public ReadOnly Property SelectedTemplate() As InterfaceDefine.Template.CTrackTemplate
        Get
            Return mySelectedTemplate
        End Get
    End Property
#End Region

#Region "Initialize"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_240, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                          myParameterInfo.HelpFolderPath, True, False, True)

        myTemplateList = myParameterInfo.FDeviceView.GetTemplate.TrackTemplateList
        For Each objTemplate As InterfaceDefine.Template.CTrackTemplate In myTemplateList
            lstTemplate.Items.Add(objTemplate.Name)
        Next
        If myTemplateList.DefaultIndex >= 0 AndAlso myTemplateList.DefaultIndex < lstTemplate.Items.Count Then
            lstTemplate.SelectedIndex = myTemplateList.DefaultIndex
        End If
    End Sub
#End Region

#Region "Event"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lstTemplate.SelectedIndex < 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem")
            Return
        End If
        mySelectedTemplate = myTemplateList(lstTemplate.SelectedIndex)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lstTemplate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTemplate.DoubleClick
        btnOK.PerformClick()
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
