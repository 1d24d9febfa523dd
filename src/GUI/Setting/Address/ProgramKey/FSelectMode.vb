' Lets the user edit a program key's send group, send mode and target model through three user
' controls. The constructor stores the parameter and device info, styles the form, prepares the
' controls and then attaches their change events. The caller sets EditProgramKey before showing
' the form, because Load copies it into the controls. Group and mode changes enable or disable
' options according to the device capability checks in the parameter info. OK writes the control
' values back into the held program key and applies scan/fax defaults, while Cancel only sets the
' dialog result.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace GUI.Setting.Address.ProgramKey
Public Class FSelectMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' myInit must run after InitializeComponent because it uses designer-created controls such as
    ''' btnOK, ToolTip1 and ctlSendGroup.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As CMessageBox
    Private myEditProgramKey As CProgramKey

#Region "初期化処理"
    ''' <summary>
    ''' InitControl calls ctlSendGroup_SetEnable directly, and the SendGroupChanged and
    ''' SendModeChanged handlers are attached only after it, so the initial state does not depend on
    ''' those events.
    ''' </summary>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New CMessageBox(Me.myParameterInfo.MessageBoxTitle)
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, Me.btnOK, Me.btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)
        InitControl()

        AddHandler ctlSendGroup.SendGroupChanged, AddressOf ctlSendGroup_Changed
        AddHandler ctlSendMode.SendModeChanged, AddressOf ctlSendMode_Changed

    End Sub
#End Region

#Region "パラメータの取得"
    ''' <summary>
    ''' Must be assigned before the form loads, since ObjectToGUI reads its nested configuration; OK
    ''' writes the edits into this same instance.
    ''' </summary>
    Public Property EditProgramKey() As CProgramKey
        Get
            Return myEditProgramKey
        End Get

        Set(ByVal value As CProgramKey)
            myEditProgramKey = value
        End Set
    End Property
#End Region

#Region "オブジェクト -> GUI"
    ''' <summary>
    '''  オブジェクト -> GUI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI()
        ' Each control fills itself from one nested value of the key: send group, address send
        ' mode and network fax model.
        With Me.EditProgramKey
            'Group
            ctlSendGroup.ObjectToGUI(.SendConfiguration.SendGroup)
            ctlSendMode.ObjectToGUI(.SendConfiguration.AddressInfo.SendMode)
            ctlTargetModel.ObjectToGUI(.FaxConfiguration.NetworkFaxMode.Model)
        End With
    End Sub
#End Region

#Region "GUI -> オブジェクト"
    ''' <summary>
    '''  GUI -> オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GUIToObject(ByRef objEditProgramKey As CProgramKey)
        ' Mirrors ObjectToGUI over the same three paths; a field added to one direction has to be
        ' added to the other as well.
        With objEditProgramKey
            'Group
            ctlSendGroup.GUIToObject(.SendConfiguration.SendGroup)
            ctlSendMode.GUIToObject(.SendConfiguration.AddressInfo.SendMode)
            ctlTargetModel.GUIToObject(.FaxConfiguration.NetworkFaxMode.Model)
        End With

    End Sub
#End Region

#Region "初期設定項目を一覧に設定"

    ''' <summary>
    ''' 初期設定項目を一覧に設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        ctlSendGroup.InitControl(ToolTip1)
        ' The fax group is disabled only when the device supports neither fax nor internet fax.
        If Me.myParameterInfo.IsSupportFax(Me.myDeviceInfo, "") = False And Me.myParameterInfo.IsSupportIfax(Me.myDeviceInfo) = False Then
            Me.ctlSendGroup.FaxGroupEnabled = False
        End If
        ctlSendMode.InitControl(ToolTip1)
        ctlTargetModel.InitControl(ToolTip1)

        ' Starts with the scan group selected and its restrictions applied; Load later calls
        ' ObjectToGUI, which can replace these values with the saved ones.
        Me.ctlSendGroup.rdoScanGroup_Acs.Checked = True
        ctlSendGroup_SetEnable(CEnumDefine.SendGroupType.Scan)
    End Sub

#End Region

#Region "フォームロード時の処理"
    ''' <summary>
    ''' Runs after the constructor, so the key's stored values take precedence over the InitControl
    ''' defaults.
    ''' </summary>
    Private Sub FSelectMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ObjectToGUI()
    End Sub
#End Region

#Region "FSelectMode_KeyDown"
    Private Sub FSelectMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Alt+F4 goes through the Cancel button, so the result is DialogResult.Cancel, the same as
        ' clicking Cancel.
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
            Me.btnCancel.PerformClick()
            Return
        End If
    End Sub
#End Region

#Region "IDOKボタンのClick処理"
    ''' <summary>
    '''  IDOKボタンのClick処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Control values are written first, then SetDefaultValue_ScanFax is applied to the updated
        ' key before the dialog closes with OK.
        Me.GUIToObject(Me.myEditProgramKey)
        Global.DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility.CProgramKey.SetDefaultValue_ScanFax(Me.myEditProgramKey)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region

#Region "IDCANCELボタンのClick処理"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

#Region "宛先系統・区分の組み合わせ無効化対象処理"

    ''' <summary>
    ''' ctlSendGroup変更イベント
    ''' </summary>
    ''' <param name="sendGroupType">変更値</param>
    ''' <remarks></remarks>
    Private Sub ctlSendGroup_Changed(ByVal sendGroupType As CEnumDefine.SendGroupType)
        ctlSendGroup_SetEnable(sendGroupType)
    End Sub

    ''' <summary>
    ''' 各種コントロールの有効無効設定処理(宛先系統変更時)
    ''' </summary>
    ''' <param name="sendGroupType">宛先系統種別</param>
    ''' <remarks></remarks>
    Private Sub ctlSendGroup_SetEnable(ByVal sendGroupType As CEnumDefine.SendGroupType)
        Dim sendMode As CEnumDefine.SendModeType = CEnumDefine.SendModeType.None

        ' Scan enables FTP and SMB, disables every fax mode and selects email. Fax applies only
        ' when the device supports fax or internet fax. Any other group value leaves the controls
        ' unchanged.
        If sendGroupType = CEnumDefine.SendGroupType.Scan Then
            Me.ctlSendMode.FtpEnabled = True
            Me.ctlSendMode.SmbEnabled = True

            Me.ctlSendMode.FaxEnabled = False
            Me.ctlSendMode.IPAddressFaxEnabled = False
            Me.ctlSendMode.SipFaxEnabled = False
            Me.ctlSendMode.SipFaxEnabled = False
            Me.ctlSendMode.IfaxEnabled = False

            Me.ctlSendMode.rdoEmail_Acs.Checked = True

            ' Mono is checked before it is disabled, so the target model ends up fixed at mono
            ' with neither option editable.
            Me.ctlTargetModel.ColorEnabled = False
            Me.ctlTargetModel.rdoMono_Acs.Checked = True
            Me.ctlTargetModel.MonoEnabled = False
        Else

            If sendGroupType = CEnumDefine.SendGroupType.Fax AndAlso (Me.myParameterInfo.IsSupportFax(Me.myDeviceInfo, "") = True Or Me.myParameterInfo.IsSupportIfax(Me.myDeviceInfo) = True) Then

                Me.ctlSendMode.FtpEnabled = False
                Me.ctlSendMode.SmbEnabled = False
                ' Each fax mode is enabled only when its own support check passes; an unsupported
                ' mode keeps its earlier state. For example, after Scan, a device with fax but
                ' without IP address fax gets FaxEnabled True while IPAddressFaxEnabled stays
                ' False.
                If Me.myParameterInfo.IsSupportFax(Me.myDeviceInfo, "") = True Then Me.ctlSendMode.FaxEnabled = True
                If Me.myParameterInfo.IsSupportIPAddressFax(Me.myDeviceInfo) = True Then Me.ctlSendMode.IPAddressFaxEnabled = True
                If Me.myParameterInfo.IsSupportSipFax(Me.myDeviceInfo) = True Then Me.ctlSendMode.SipFaxEnabled = True
                If Me.myParameterInfo.IsSupportIfax(Me.myDeviceInfo) = True Then Me.ctlSendMode.IfaxEnabled = True

                Me.ctlSendMode.rdoEmail_Acs.Checked = True

                Me.ctlTargetModel.ColorEnabled = False
                Me.ctlTargetModel.rdoMono_Acs.Checked = True
                Me.ctlTargetModel.MonoEnabled = False
            End If

        End If

    End Sub

#End Region

#Region "宛先系統・区分の組み合わせ無効化対象処理"

    ''' <summary>
    ''' ctlSendGroupChangeイベントハンドラ
    ''' </summary>
    ''' <param name="sendMode">宛先系統種別</param>
    ''' <remarks></remarks>
    Private Sub ctlSendMode_Changed(ByVal sendMode As CEnumDefine.SendModeType)
        ' Acts only while the fax group is selected; under the scan group the target model stays
        ' as ctlSendGroup_SetEnable left it.
        If Me.ctlSendGroup.rdoFaxGroup_Acs.Checked Then

            Select Case sendMode
                Case CEnumDefine.SendModeType.SipFax, _
                    CEnumDefine.SendModeType.IPAddressFax, _
                    CEnumDefine.SendModeType.IpAddressFax, _
                    CEnumDefine.SendModeType.IPAddressFax, _
                    CEnumDefine.SendModeType.SipFax
                    ' For SIP or IP address fax, colour and mono both become selectable when the
                    ' device supports either of those modes; any other mode, such as email, forces
                    ' mono and locks the target model.
                    If Me.myParameterInfo.IsSupportIPAddressFax(Me.myDeviceInfo) = True Or Me.myParameterInfo.IsSupportSipFax(Me.myDeviceInfo) = True Then
                        Me.ctlTargetModel.MonoEnabled = True
                        Me.ctlTargetModel.ColorEnabled = True
                    End If
                Case Else
                    Me.ctlTargetModel.ColorEnabled = False
                    Me.ctlTargetModel.rdoMono_Acs.Checked = True
                    Me.ctlTargetModel.MonoEnabled = False
            End Select
        End If
    End Sub

#End Region

#Region "ヘルプボタン押下"
    Private Sub lnkHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkHelp.Click
        Try
            ' Any exception from showing help is caught here and does not leave the click handler.
            CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
        Catch ex As Exception
            '例外は発生しません
        End Try
    End Sub
#End Region

End Class
End Namespace
