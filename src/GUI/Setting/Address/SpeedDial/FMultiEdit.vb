Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library

Namespace GUI.Setting.Address.SpeedDial
''' <summary>
''' Edits the search key and the "frequently used" flag of several speed dials at once. The search
''' key "NoSetting" (the blank first item) and the indeterminate check box leave the entries' own
''' values as they are.
''' </summary>
Public Class FMultiEdit

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As CDevice
    Private mySearchKey As String = "NoSetting"
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub
#End Region

#Region "Property"
    ''' <summary>The search key chosen; "NoSetting" leaves the entries' keys as they are.</summary>
    Public Property SearchKeyValue() As String
        Get
            Return mySearchKey
        End Get
        Set(ByVal value As String)
            mySearchKey = value
        End Set
    End Property

    Public Property WellUseValue() As Boolean
        Get
            Return chkWellUse_Acs.Checked
        End Get
        Set(ByVal value As Boolean)
            chkWellUse_Acs.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Indeterminate stands for entries that differ; the box then takes three states, so the user
    ''' can leave it so.
    ''' </summary>
    Public Property WellUseCheckState() As CheckState
        Get
            Return chkWellUse_Acs.CheckState
        End Get
        Set(ByVal value As CheckState)
            If value = CheckState.Indeterminate Then
                chkWellUse_Acs.ThreeState = True
            End If
            chkWellUse_Acs.CheckState = value
        End Set
    End Property
#End Region

#Region "Implement Method"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_400_240, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                  myParameterInfo.HelpFolderPath, True, False, True)
        UserComponent.CCheckBox.InitControl(chkWellUse_Acs, ToolTip1)

        ' The first item is "NoSetting", shown blank.
        CFormUtility.SetComboBoxItem(cmbSearchKey, Utility.CDeviceInfo.GetSearchKeyItemList(myDeviceInfo, True))
    End Sub

    Private Sub FMultiEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbSearchKey.SelectedValue = mySearchKey
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If cmbSearchKey.SelectedValue IsNot Nothing Then
            mySearchKey = CStr(cmbSearchKey.SelectedValue)
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FMultiEdit_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 goes through the Cancel button, so the dialog closes with Cancel.
        If (e.Alt = True) AndAlso (e.KeyCode = Keys.F4) Then
            Me.btnCancel.PerformClick()
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
