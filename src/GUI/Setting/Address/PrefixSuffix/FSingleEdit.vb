Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.PrefixSuffix
''' <summary>
''' Modal editor for one prefix/suffix pair of EditScan (PrefixSettingList(EditIndex).Prefix and
''' SuffixSettingList(EditIndex).Suffix); the result is reported through DialogResult.
''' </summary>
Public Class FSingleEdit

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    ''' <summary>
    ''' The scan object being edited. GUIToObject writes the two texts into it at myEditIndex, and
    ''' the caller reads the result back through EditScan.
    ''' </summary>
    Private myEditScan As DataObjectV23.Device.AdminSetting.Permanent.CScan
    Private myOriginalScan As DataObjectV23.Device.AdminSetting.Permanent.CScan
    ''' <summary>
    ''' Zero-based index shared by PrefixSettingList and SuffixSettingList. It must be valid in both
    ''' lists, because ObjectToGUI and GUIToObject index both lists with it.
    ''' </summary>
    Private myEditIndex As Integer
#End Region

    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        InitializeComponent()
        ' Called after InitializeComponent because myInit styles the designer's buttons, tool tip
        ' and help provider and initializes the text boxes.
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

#Region "Property"
    ''' <summary>
    ''' The form must be given this object before it loads. After an OK result, it holds the entered
    ''' prefix and suffix.
    ''' </summary>
    Public Property EditScan() As DataObjectV23.Device.AdminSetting.Permanent.CScan
        Get
            Return myEditScan
        End Get
        Set(ByVal value As DataObjectV23.Device.AdminSetting.Permanent.CScan)
            myEditScan = value
        End Set
    End Property

    Public WriteOnly Property OriginalScan() As DataObjectV23.Device.AdminSetting.Permanent.CScan
        Set(ByVal value As DataObjectV23.Device.AdminSetting.Permanent.CScan)
            myOriginalScan = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads. The label shows this index plus one.
    ''' </summary>
    Public WriteOnly Property EditIndex() As Integer
        Set(ByVal value As Integer)
            myEditIndex = value
        End Set
    End Property
#End Region

#Region "Object to GUI"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        ' All error messages of this dialog use the parameter info's message box title.
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_240, Me.btnOK, Me.btnCancel, Nothing, Me.ToolTip1, Me.HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)
        InitControl()
    End Sub

    Private Sub InitControl()
        With DefDevicePermanentSetting_Scan
            ' Each text box is tied to its definition entry (Prefix or Suffix) in
            ' DefDevicePermanentSetting_Scan and to its accessible label. Nothing is passed where
            ' the group editor passes a required-field label.
            Me.txtPrefix.InitControl(.PrefixInfoList.PrefixInfo.Prefix, PsaInputText.ControlType.InputText, Me.lblPrefix_Acs, Nothing, Me.ToolTip1)
            Me.txtSuffix.InitControl(.SuffixInfoList.SuffixInfo.Suffix, PsaInputText.ControlType.InputText, Me.lblSuffix_Acs, Nothing, Me.ToolTip1)
        End With
    End Sub

    Private Sub ObjectToGUI()
        With Me.myEditScan
            ' The number is the one-based index padded to two digits, as in the list.
            Me.lblNumber.Text = (Me.myEditIndex + 1).ToString.PadLeft(2, "0"c)
            ' Both boxes read the same position, so one dialog always edits one matching
            ' prefix/suffix pair.
            Me.txtPrefix.Text = .PrefixSettingList(Me.myEditIndex).Prefix
            Me.txtSuffix.Text = .SuffixSettingList(Me.myEditIndex).Suffix
        End With
    End Sub
#End Region

#Region "GUI to Object"
    Private Sub GUIToObject(ByRef objScan As DataObjectV23.Device.AdminSetting.Permanent.CScan)
        With objScan
            ' Overwrites the pair at myEditIndex directly. No other entry of either list is
            ' touched.
            .PrefixSettingList(Me.myEditIndex).Prefix = Me.txtPrefix.Text
            .SuffixSettingList(Me.myEditIndex).Suffix = Me.txtSuffix.Text
        End With
    End Sub
#End Region

#Region "Event"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strErrorResource As String = ""
        ' The validator checks the whole scan object, so the texts go into EditScan first.
        Me.GUIToObject(myEditScan)
        ' On failure, DialogResult stays unset, so the modal dialog remains open with the texts
        ' already written into EditScan. Focus goes to the suffix box only when ErrorItem_SCAN
        ' names the suffix item; any other error item focuses the prefix box.
        If Utility.CSubjectContent.Validator(Me.myEditScan, strErrorResource) = False Then
            If ErrorItem_SCAN = Fixed.SCAN.SuffixInfoList_SuffixInfo_Suffix Then
                Me.txtSuffix.Focus()
            Else
                Me.txtPrefix.Focus()
            End If
            ' Shows the error resource from the validator, formatted with ErrorFormatPatternValue.
            Me.myMessageBox.ShowErrorMsgBackDetail(strErrorResource, ErrorFormatPatternValue)
        Else
            ' Setting DialogResult on a form shown with ShowDialog closes it, and ShowDialog
            ' returns this value.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the modal dialog with Cancel. Nothing is written into EditScan on this path.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FSingleEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditScan and EditIndex must be set before the form is shown.
        Me.ObjectToGUI()
    End Sub

    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 goes through Cancel so the dialog result is Cancel.
        If e.Alt AndAlso e.KeyCode = Windows.Forms.Keys.F4 Then
            Me.btnCancel.PerformClick()
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help through the HelpProvider1 configured in myInit with the parameter info's help
        ' folder.
        Call Library.CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
