' A modal dialog that edits the send group and target model of the group held in EditGroupAbbr.
' The constructor keeps the parameter and device information, applies the form style and prepares
' both child controls. On Load, ObjectToGUI copies the group into the controls and subscribes
' SendGroupChanged. SendGroupChanged enables the mono and colour targets only for a fax group on
' devices with IP-address or SIP fax. OK writes the controls back into the same group object,
' while Cancel and Alt+F4 leave it untouched.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl

Namespace GUI.Setting.Address.Group
Public Class FSelectMode

#Region "変数"

    ''' <summary>
    ''' Supplies the message box title, the help folder and the fax support checks, each asked about
    ''' myDeviceInfo.
    ''' </summary>
    Private myParameterInfo As CParameterInfo                                       ' パラメータ情報
    Private myDeviceInfo As DataObjectV23.CDevice

    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' The caller must set this before the form loads, because ObjectToGUI reads its members
    ''' without a null check.
    ''' </summary>
    Private myEditGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr      '編集中の宛先グループ情報
#End Region

#Region "コンストラクタ"

    Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                   ByVal _DeviceInfo As DataObjectV23.CDevice)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' This has to run after InitializeComponent, because it passes btnOK, btnCancel and
        ' ToolTip1 to the form style and control setup.
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

#End Region

#Region "myInit"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, _
                       ByVal _DeviceInfo As DataObjectV23.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        ' MessageBox
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

        ' フォームスタイル初期化
        CFormUtility.SetFormStyle(Me, _
                                  CFormUtility.FormSizeType.Size_400_240, _
                                  btnOK, _
                                  btnCancel, _
                                  Nothing, _
                                  ToolTip1, _
                                  HelpProvider1, _
                                  myParameterInfo.HelpFolderPath, _
                                  True, _
                                  False, _
                                  True)

        'コントロール初期化
        InitControl()
    End Sub
#End Region

#Region "プロパティ"

    Public Property EditGroupAbbr() As DataObjectV23.Device.Address.CGroupAbbr
        Get
            Return myEditGroupAbbr
        End Get
        Set(ByVal Value As DataObjectV23.Device.Address.CGroupAbbr)
            myEditGroupAbbr = Value
        End Set
    End Property
#End Region

#Region "オブジェクト ⇔ GUI"

    'データオブジェクトの設定内容をGUIの表示に反映する
    Private Sub ObjectToGUI()
        '宛先グループ
        AddHandler ctlSendGroup.SendGroupChanged, AddressOf Me.SendGroupChanged
        With myEditGroupAbbr
            '編集する時には、指定された宛先グループに必ず合うこと
            ctlSendGroup.ObjectToGUI(.SendGroup)

            ' Both checks are evaluated because And does not short-circuit. If the device has
            ' neither fax nor iFax, the scan group is forced and the fax choice is disabled,
            ' whatever the loaded group says.
            If myParameterInfo.IsSupportFax(myDeviceInfo, "") = False And myParameterInfo.IsSupportIfax(myDeviceInfo) = False Then
                'ファックスがサポートしないデバイスの場合、強制スキャン宛先系統を選択し、選択できません。
                ctlSendGroup.rdoScanGroup_Acs.Checked = True
                ctlSendGroup.FaxGroupEnabled = False
            End If
            'ファックス宛先系統はスキャン宛先系統の反対にします。
            ctlSendGroup.rdoFaxGroup_Acs.Checked = Not ctlSendGroup.rdoScanGroup_Acs.Checked

            '対象機能
            ctlTargetModel.ObjectToGUI(.Model)
            ' Both target options are set from the loaded send group, using the same rule as
            ' SendGroupChanged.
            SendGroupChanged(Nothing)

        End With
    End Sub

    'GUIの設定内容をデータオブジェクト（あるいは適正な値）に反映する
    Private Sub GUIToObject(ByRef objEditGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr)
        ' The controls write straight into the members of the object passed in, so OK changes the
        ' caller's group in place.
        With objEditGroupAbbr

            '送信先
            ctlSendGroup.GUIToObject(.SendGroup)

            '対象機能
            ctlTargetModel.GUIToObject(.Model)
        End With
    End Sub
#End Region

#Region "イベント処理＆関連調整処理"
    Private Sub InitControl()
        ctlSendGroup.InitControl(ToolTip1)
        ctlTargetModel.InitControl(ToolTip1)
    End Sub


    'OK押下
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '入力値チェック
        'ここでチェックはしない

        'GUIの入力値をオブジェクトに反映
        Call GUIToObject(myEditGroupAbbr)

        ' Nothing is validated here. Setting DialogResult closes a dialog that was shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FSelectMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '必要な項目をセット
        ObjectToGUI()
    End Sub

    'Alt + F4ダイレクト入力受付（標準ではCancelボタンが押される）
    Private Sub FSelectMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt = True AndAlso e.KeyCode = Windows.Forms.Keys.F4 Then
            ' Going through the Cancel button gives the same result as a click,
            ' DialogResult.Cancel.
            btnCancel.PerformClick()
        End If
    End Sub

    'キャンセルボタン押下
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The argument is ignored and the fax radio button is read instead, so ObjectToGUI can pass
    ''' Nothing. For example, a fax group on a device with SIP fax enables both targets, while a
    ''' scan group disables both.
    ''' </summary>
    Private Sub SendGroupChanged(ByVal sendGroupType As DataObjectV23.Device.Common.CEnumDefine.SendGroupType)
        '宛先系統を選択する時に、対象機能を変更する
        If ctlSendGroup.rdoFaxGroup_Acs.Checked = True AndAlso (myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) = True Or myParameterInfo.IsSupportSipFax(myDeviceInfo) = True) Then
            ctlTargetModel.MonoEnabled = True
            ctlTargetModel.ColorEnabled = True
        Else
            ctlTargetModel.MonoEnabled = False
            ctlTargetModel.ColorEnabled = False
        End If
    End Sub

#End Region

#Region "HELP表示催促処理"
    ''' <summary>
    ''' HELP表示催促処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>HELP表示催促処理(HELPボタンがなくF1キーのみの場合本処理は不要)</remarks>
    Private Sub lnkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkHelp.Click
        ' Any exception from showing help is caught and dropped, so the dialog stays open.
        Try
            ' HELP表示.
            CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
        Catch ex As Exception
        Finally
        End Try
    End Sub
#End Region
End Class
End Namespace
