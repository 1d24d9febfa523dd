' Lets the user choose a send mode for a speed-dial entry held in a CAbbr and, for the network fax
' modes, a target model as well. The caller sets EditAbbr before showing the form. On Load,
' ObjectToGUI copies the entry's send mode and model into the two child controls, and OK copies
' them back into the same object through GUIToObject. Which send modes are offered is decided
' once, at construction, from the parameter and device info. After Load, the model control is
' enabled only while IP address fax or SIP fax is selected.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace GUI.Setting.Address.SpeedDial
Public Class FSelectMode
#Region "Member"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As CDevice
    Private myMessageBox As Library.CMessageBox
    ''' <summary>
    ''' myEditAbbr is the entry being edited. It must be assigned through EditAbbr before the form
    ''' loads, because ObjectToGUI reads its members at Load.
    ''' </summary>
    Private myEditAbbr, myOriginalAbbr As CAbbr
#End Region

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                    ByVal _DeviceInfo As CDevice)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_ParameterInfo, _DeviceInfo)

    End Sub
#End Region

#Region "Private Function"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, _
                        ByVal _DeviceInfo As CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        'メッセージボックス
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        '画面の初期化
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, _
                                            ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        ' This runs after both fields are assigned, because ctlSendGroup_SetEnable queries
        ' myParameterInfo with myDeviceInfo.
        InitControl()

        '送信区分が変わったイベント
        AddHandler ctlSendMode.SendModeChanged, AddressOf mySendModeChanged
    End Sub

    ''' <summary>
    ''' OK writes the chosen values into this same object, so the caller reads the result from it
    ''' after ShowDialog returns OK. Cancel writes nothing to it.
    ''' </summary>
    Public Property EditAbbr() As CAbbr
        Get
            Return myEditAbbr
        End Get
        Set(ByVal value As CAbbr)
            myEditAbbr = value
        End Set
    End Property

    ''' <summary>
    ''' オブジェクトを画面へ設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI()
        With myEditAbbr
            '送信区分
            Me.ctlSendMode.ObjectToGUI(.SendConfiguration.AddressInfo.SendMode)

            '相手先機種
            Me.ctlTargetModel.ObjectToGUI(.FaxConfiguration.NetworkFaxMode.Model)

            ' The handler is called directly so the model control matches the loaded mode. For
            ' example, an entry whose mode is SIPFax opens with the model control enabled, and an
            ' entry in any mode other than IPAddressFax or SIPFax opens with it disabled.
            mySendModeChanged(.WhatIsMySendMode)
        End With
    End Sub

    ''' <summary>
    ''' 画面からオブジェクトを取得する
    ''' </summary>
    ''' <param name="objEditAbbr"></param>
    ''' <remarks></remarks>
    Private Sub GUIToObject(ByRef objEditAbbr As CAbbr)
        With objEditAbbr
            '送信区分
            Me.ctlSendMode.GUIToObject(.SendConfiguration.AddressInfo.SendMode)

            '相手先機種
            Me.ctlTargetModel.GUIToObject(.FaxConfiguration.NetworkFaxMode.Model)
        End With
    End Sub

    ''' <summary>
    ''' コントロールを初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        '送信区分
        Me.ctlSendMode.InitControl(Me.ToolTip1)

        '相手先機種
        Me.ctlTargetModel.InitControl(Me.ToolTip1)

        ' Send-mode availability depends only on the parameter and device info, so it is computed
        ' once here and not for each entry.
        Me.ctlSendGroup_SetEnable()
    End Sub
#End Region

#Region "Form Event"
    Private Sub FSelectMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Filling the controls at Load, not in the constructor, lets the caller assign EditAbbr
        ' between constructing the form and showing it.
        ObjectToGUI()
    End Sub
#End Region

#Region "Control Event"
    ''' <summary>
    ''' F4でキャンセル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FSelectMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Alt+F4 is routed through the Cancel button so the result is Cancel and GUIToObject never
        ' runs.
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            Me.btnCancel.PerformClick()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The entry is updated before DialogResult is set, because setting DialogResult on a modal
        ' form closes it.
        GUIToObject(myEditAbbr)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ctlSendGroup_SetEnable()
        ' Each enable flag on ctlSendMode is set straight from the matching support check for this
        ' device, so a mode the device lacks cannot be chosen in the control.
        If Me.myParameterInfo.IsSupportEmail(Me.myDeviceInfo) = True Then
            Me.ctlSendMode.EmailEnabled = True
        Else
            Me.ctlSendMode.EmailEnabled = False
        End If

        'FAX
        If Me.myParameterInfo.IsSupportFax(Me.myDeviceInfo, "") Then
            Me.ctlSendMode.FaxEnabled = True
        Else
            Me.ctlSendMode.FaxEnabled = False
        End If

        'FTP
        If Me.myParameterInfo.IsSupportFtp(Me.myDeviceInfo, "") = True Then
            Me.ctlSendMode.FtpEnabled = True
        Else
            Me.ctlSendMode.FtpEnabled = False
        End If

        'SMB
        If Me.myParameterInfo.IsSupportSmb(Me.myDeviceInfo, "") = True Then
            Me.ctlSendMode.SmbEnabled = True
        Else
            Me.ctlSendMode.SmbEnabled = False
        End If

        'IPアドレスFAX
        If Me.myParameterInfo.IsSupportIPAddressFax(Me.myDeviceInfo) = True Then
            Me.ctlSendMode.IPAddressFaxEnabled = True
        Else
            Me.ctlSendMode.IPAddressFaxEnabled = False
        End If

        'SIP FAX
        If Me.myParameterInfo.IsSupportSipFax(Me.myDeviceInfo) = True Then
            Me.ctlSendMode.SipFaxEnabled = True
        Else
            Me.ctlSendMode.SipFaxEnabled = False
        End If

        If Me.myParameterInfo.IsSupportIfax(Me.myDeviceInfo) = True Then
            Me.ctlSendMode.IfaxEnabled = True
        Else
            Me.ctlSendMode.IfaxEnabled = False
        End If

        If Me.myParameterInfo.IsSupportBox(Me.myDeviceInfo) = True Then
            Me.ctlSendMode.BoxEnabled = True
        Else
            Me.ctlSendMode.BoxEnabled = False
        End If
        If Me.myParameterInfo.IsSupportBoxFiery(Me.myDeviceInfo) = True Then
            Me.ctlSendMode.BoxFaxEnabled = True
        Else
            Me.ctlSendMode.BoxFaxEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' The target model matters only for the network fax modes. IPAddressFax and SIPFax enable the
    ''' model control, and every other mode disables it.
    ''' </summary>
    Private Sub mySendModeChanged(ByVal sendModeType As Device.Common.CEnumDefine.SendModeType)
        Select Case sendModeType
            Case Device.Common.CEnumDefine.SendModeType.IPAddressFax, Device.Common.CEnumDefine.SendModeType.SIPFax
                Me.ctlTargetModel.Enabled = True
            Case Else
                Me.ctlTargetModel.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' ヘルプの処理
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub lnkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkHelp.Click
        'ヘルプ
        Library.CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub

#End Region

End Class
End Namespace
