Namespace GUI.Setting.Authentication
''' <summary>
''' Lets the user pick the host's template a new account or user starts from; the default template
''' is selected first. Track.Template.FList and User.Template.FList give it their list.
''' </summary>
Public Class FTemplateList(Of TTemplate)

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    ''' <summary>
    ''' Kept so that an index in the list box finds its template here; myInit adds the names in this
    ''' list's order.
    ''' </summary>
    Private myTemplateList As IList(Of TTemplate)
    Private mySelectedTemplate As TTemplate
#End Region

#Region "Constructor"
    ''' <summary>The templates, the index of the default one, a template's name and the window's title.</summary>
    Protected Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                      ByVal colTemplateList As IList(Of TTemplate), ByVal intDefaultIndex As Integer, _
                      ByVal fncName As Func(Of TTemplate, String), ByVal strTitle As String)
        InitializeComponent()
        ' The title is set before myInit, which passes the form to SetFormStyle.
        Me.Text = strTitle
        myInit(_ParameterInfo, _DeviceInfo, colTemplateList, intDefaultIndex, fncName)
    End Sub
#End Region

#Region "Property"
    ''' <summary>The template chosen; Nothing until OK.</summary>
    Public ReadOnly Property SelectedTemplate() As TTemplate
        Get
            Return mySelectedTemplate
        End Get
    End Property
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Each template is shown by the name fncName gives it, so the list box and myTemplateList stay
    ''' index for index.
    ''' </summary>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                       ByVal colTemplateList As IList(Of TTemplate), ByVal intDefaultIndex As Integer, _
                       ByVal fncName As Func(Of TTemplate, String))
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_240, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                          myParameterInfo.HelpFolderPath, True, False, True)

        myTemplateList = colTemplateList
        For Each objTemplate As TTemplate In myTemplateList
            lstTemplate.Items.Add(fncName(objTemplate))
        Next
        ' An index out of range, such as -1 or one equal to the count, leaves nothing selected, so
        ' the user must choose before OK passes.
        If intDefaultIndex >= 0 AndAlso intDefaultIndex < lstTemplate.Items.Count Then
            lstTemplate.SelectedIndex = intDefaultIndex
        End If
    End Sub
#End Region

#Region "Event"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With nothing selected, the error is shown and the dialog stays open; SelectedTemplate
        ' keeps its default.
        If lstTemplate.SelectedIndex < 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem")
            Return
        End If
        ' Valid because the list box items were added from myTemplateList in the same order.
        mySelectedTemplate = myTemplateList(lstTemplate.SelectedIndex)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel leaves SelectedTemplate at its default value, since only OK sets it.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lstTemplate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTemplate.DoubleClick
        ' A double-click goes through the same path as OK, so a double-click while nothing is
        ' selected shows the no-selection error.
        btnOK.PerformClick()
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
