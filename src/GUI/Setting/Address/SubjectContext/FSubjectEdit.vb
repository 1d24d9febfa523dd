' Lets the user change the title of one subject entry in a scan setting object. The caller sets
' EditScan and EditIndex before showing the form, and Load copies that entry's number and title
' into the controls. OK rejects a blank title, then writes the title into EditScan and runs the
' shared subject validator over the whole object. It closes with OK only when the validator
' passes. Cancel and Alt+F4 close with Cancel without touching EditScan.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define

Namespace GUI.Setting.Address.SubjectContext
''' <summary>
''' Modal editor for one entry of EditScan.SubjectSettingList (a mail title), chosen by EditIndex;
''' the result is reported through DialogResult. The twin of FContentEdit.
''' </summary>
Public Class FSubjectEdit

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    Private myEditScan As DataObjectV23.Device.AdminSetting.Permanent.CScan
    Private myOriginalScan As DataObjectV23.Device.AdminSetting.Permanent.CScan
    Private myEditIndex As Integer
#End Region

    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo, _DefineItem)
    End Sub

#Region "Property"
    ''' <summary>
    ''' Returns the same object that was set. OK writes the edited title into it, so after a
    ''' DialogResult of OK the caller reads the result from here.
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
    ''' Indexes EditScan.SubjectSettingList. ObjectToGUI and GUIToObject use it without a range
    ''' check, so it must point at an existing entry.
    ''' </summary>
    Public WriteOnly Property EditIndex() As Integer
        Set(ByVal value As Integer)
            myEditIndex = value
        End Set
    End Property
#End Region

#Region "Object to GUI"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_240, Me.btnOK, Me.btnCancel, Nothing, Me.ttlMailAddInfo, Me.hlpMailAddInfo, myParameterInfo.HelpFolderPath, True, False, True)
        InitControl(_DefineItem)
    End Sub

    Private Sub InitControl(ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        Me.txtMailInfo.InitControl(_DefineItem, GUI.UserComponent.PsaInputText.ControlType.InputText, Me.lblTitle_Acs, Me.lblNecessary, Me.ttlMailAddInfo)
        ' The asterisk is appended after txtMailInfo.InitControl has been given the label, so
        ' whatever caption the label then holds ends in an asterisk.
        Me.lblTitle_Acs.Text = Me.lblTitle_Acs.Text & "*"
    End Sub

    Private Sub ObjectToGUI()
        With Me.myEditScan
            ' The number is padded to two digits: "3" shows as "03", while "12" or a longer number
            ' is left as it is.
            Me.lblNumber.Text = .SubjectSettingList(Me.myEditIndex).SubjectNo.PadLeft(2, "0"c)
            Me.txtMailInfo.Text = .SubjectSettingList(Me.myEditIndex).SubjectTitle
        End With
    End Sub
#End Region

#Region "GUI to Object"
    ''' <summary>
    ''' Only SubjectTitle of the entry at EditIndex is written; SubjectNo and the other entries keep
    ''' their values.
    ''' </summary>
    Private Sub GUIToObject(ByRef objScan As DataObjectV23.Device.AdminSetting.Permanent.CScan)
        With objScan
            .SubjectSettingList(Me.myEditIndex).SubjectTitle = Me.txtMailInfo.Text
        End With
    End Sub
#End Region

#Region "Event"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strName As String = ""
        ' Whitespace-only text counts as empty; a rejected entry leaves EditScan unchanged.
        If Trim(Me.txtMailInfo.Text) = "" Then
            Me.myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
            Me.txtMailInfo.Focus()
            Exit Sub
        End If
        ' The validator checks the whole scan object, so the text goes into EditScan first.
        Me.GUIToObject(myEditScan)
        ' When Validator fails it leaves a message key in strName. The new title then stays in
        ' EditScan, and the form stays open for another try.
        If Utility.CSubjectContent.Validator(Me.myEditScan, strName) = False Then
            Me.txtMailInfo.Focus()
            Me.myMessageBox.ShowErrorMsg(strName, "")
        Else
            ' Setting DialogResult on the modal form closes it and hands OK back to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FSubjectEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditScan and EditIndex must be set before the form is shown.
        Me.ObjectToGUI()
    End Sub

    Private Sub FSubjectEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt AndAlso e.KeyCode = Windows.Forms.Keys.F4 Then
            ' Alt+F4 goes through the Cancel button, so the form closes with Cancel just as it
            ' does when the button is clicked.
            Me.btnCancel.PerformClick()
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Call Library.CFormUtility.DoShowHelp(Me, Me.hlpMailAddInfo)
    End Sub
#End Region

End Class
End Namespace
