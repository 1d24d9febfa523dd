' Edits the text of one content entry inside a scan settings object in a modal dialog. Before the
' form loads, the caller sets the scan and the entry's index through the properties. On Load, the
' entry's number and text are copied into the controls. OK writes the text back into that same
' scan object, validates the scan, and sets DialogResult to OK only when validation passes.
' Cancel, and Alt+F4 routed through it, set DialogResult to Cancel.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define

Namespace GUI.Setting.Address.SubjectContext
Public Class FContentEdit

#Region "字段"
    '弹出式窗体的参数
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As Library.CMessageBox
    Private myEditScan As DataObjectV23.Device.AdminSetting.Permanent.CScan
    Private myOriginalScan As DataObjectV23.Device.AdminSetting.Permanent.CScan
    ''' <summary>
    ''' Position in ContentSettingList of the entry being edited; it must be set through EditIndex
    ''' before Load, because ObjectToGUI and GUIToObject both index the list with it.
    ''' </summary>
    Private myEditIndex As Integer

#End Region
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo, _DefineItem)
    End Sub
#Region "公共属性"
    ''' <summary>
    ''' GUIToObject writes into this object before validation runs, so it holds the new text even
    ''' when validation then rejects it.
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

    Public WriteOnly Property EditIndex() As Integer
        Set(ByVal value As Integer)
            myEditIndex = value
        End Set
    End Property
#End Region

#Region "对象到界面"

    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_240, Me.btnOK, Me.btnCancel, Nothing, Me.ttlMailAddInfo, Me.hlpMailAddInfo, myParameterInfo.HelpFolderPath, True, False, True)
        InitControl(_DefineItem)
    End Sub
    Private Sub InitControl(ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        Me.txtMailInfo.InitControl(_DefineItem, GUI.UserComponent.PsaInputText.ControlType.InputText, Me.lblTitle_Acs, Me.lblNecessary, Me.ttlMailAddInfo)
        ' Appends an asterisk to the title after the input control has been bound to the define
        ' item, marking the field as required.
        Me.lblTitle_Acs.Text = Me.lblTitle_Acs.Text & "*"
    End Sub
    Private Sub ObjectToGUI()
        With Me.myEditScan
            ' Zero-pads the entry number to two characters, so a ContentNo of "3" shows as "03"; a
            ' number already two or more characters long is unchanged.
            Me.lblNumber.Text = .ContentSettingList(Me.myEditIndex).ContentNo.PadLeft(2, "0"c)
            Me.txtMailInfo.Text = .ContentSettingList(Me.myEditIndex).Content
        End With
    End Sub
#End Region

#Region "界面到对象"
    Private Sub GUIToObject(ByRef objScan As DataObjectV23.Device.AdminSetting.Permanent.CScan)
        With objScan
            .ContentSettingList(Me.myEditIndex).Content = Me.txtMailInfo.Text
        End With
    End Sub
#End Region

#Region "事件处理"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strName As String = ""
        ' Blank or whitespace-only input is rejected before anything is written to the scan, and
        ' focus returns to the text box.
        If Trim(Me.txtMailInfo.Text) = "" Then
            Me.myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
            Me.txtMailInfo.Focus()
            Exit Sub
        End If
        Me.GUIToObject(myEditScan)
        ' The validator receives the whole scan with the new text already in it; on failure
        ' strName holds the message shown, and DialogResult is left unset so the dialog stays
        ' open.
        If Utility.CSubjectContent.Validator(Me.myEditScan, strName) = False Then
            Me.txtMailInfo.Focus()
            Me.myMessageBox.ShowErrorMsg(strName, "")
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FSingleEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ObjectToGUI()
    End Sub

    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Routing Alt+F4 through the Cancel button sets DialogResult to Cancel, the same as
        ' clicking Cancel.
        If e.Alt AndAlso e.KeyCode = Windows.Forms.Keys.F4 Then
            Me.btnCancel.PerformClick()
        End If
    End Sub
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Call Library.CFormUtility.DoShowHelp(Me, Me.hlpMailAddInfo)
    End Sub

#End Region

End Class
End Namespace
