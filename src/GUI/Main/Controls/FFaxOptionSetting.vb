Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Main.Controls
''' <summary>
''' Dialog for choosing fax or SIP fax and a colour or mono receiving machine; the caller reads
''' SendMode and DeviceType after it closes.
''' </summary>
Public Class FFaxOptionSetting
    Inherits System.Windows.Forms.Form

    Private myParameterInfo As CParameterInfo

    Private mySendMode As SendModeType = SendModeType.FAX
    Private myDeviceType As TargetModelType = TargetModelType.Monochrome

    Sub New(ByVal _ParameterInfo As CParameterInfo)
        MyBase.New()

        '/ この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '/ InitializeComponent() 呼び出しの後で初期化処理を記述します。
        Call myInit(_ParameterInfo)

    End Sub

    ''' <summary>
    ''' Setters store the value and refill the radios from the fields, so values set
    ''' after the constructor are shown.
    ''' </summary>
    Property SendMode() As SendModeType
        Get
            Return mySendMode
        End Get
        Set(ByVal Value As SendModeType)
            mySendMode = Value
            Call updateDisplay()
        End Set
    End Property

    Property DeviceType() As TargetModelType
        Get
            Return myDeviceType
        End Get
        Set(ByVal Value As TargetModelType)
            myDeviceType = Value
            Call updateDisplay()
        End Set
    End Property


    ''' <summary>
    ''' 初期処理(Form生成部より呼び出される)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)
        myParameterInfo = _ParameterInfo

        '/ 画面コントロールの初期化
        Call CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        Call InitControl()

        '/ 表示データ設定
        Call updateDisplay()

        '/ コントロールの使用可能/使用不可の設定
        Call updateEnableDisable()
    End Sub


#Region "Control Initialize"
    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    ''' <remarks>各コントロールの初期化処理と項目名の設定</remarks>
    Private Sub InitControl()

        'ドキュメント類 -----------------------------------
        ' オプション(ドキュメント類)-----------------
        ' ファクス/ファクスインターネット
        CRadioButton.InitControl(rdoFax_Acs, ToolTip1)
        ' SIPファクス
        CRadioButton.InitControl(rdoSipFax_Acs, ToolTip1)

        ' オプション(デバイスタイプ)-----------------
        ' カラー
        CRadioButton.InitControl(rdoDeviceTypeColor_Acs, ToolTip1)
        ' モノクロ
        CRadioButton.InitControl(rdoDeviceTypeMono_Acs, ToolTip1)

    End Sub
#End Region


    ''' <summary>
    ''' データ表示
    ''' </summary>
    ''' <remarks>画面上に各種パラメータを表示する処理</remarks>
    Private Sub updateDisplay()

        ' Setting Checked here raises the CheckedChanged handlers, which call updateData and
        ' rewrite both fields from the radios; no device radio is checked yet, so myDeviceType
        ' becomes Monochrome before the test below reads it.
        If mySendMode = SendModeType.FAX Then
            rdoFax_Acs.Checked = True
        Else
            rdoSipFax_Acs.Checked = True
        End If

        If myDeviceType = TargetModelType.COLOR Then
            rdoDeviceTypeColor_Acs.Checked = True
        Else
            rdoDeviceTypeMono_Acs.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' コントロールの使用可能/使用不可の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateEnableDisable()

        ' Disabling the group keeps its checked radio, so DeviceType still reports the last
        ' colour/mono choice while Fax is selected.
        If rdoFax_Acs.Checked Then
            '/ オプション(ドキュメント類)が“ファクス/ファクスインターネット”なら 
            '/ “宛先機種”を選択不可にする
            grpDeviceTypeSelect.Enabled = False
        Else '/ オプション(ドキュメント類)がファクス以外なら
            grpDeviceTypeSelect.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Switching mode raises CheckedChanged on both radios, so updateData runs twice; it only reads
    ''' the controls, so the second run changes nothing.
    ''' </summary>
    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub

    ''' <summary>
    ''' Mono has no handler of its own: picking Mono unchecks Color, which raises this event, so
    ''' both choices reach updateData.
    ''' </summary>
    Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub

    ''' <summary>
    ''' Any state other than Fax checked maps to SipFax, and anything other than Color maps to Monochrome.
    ''' </summary>
    Private Sub updateData()
        If rdoFax_Acs.Checked Then
            mySendMode = SendModeType.FAX
        Else
            mySendMode = SendModeType.SipFax
        End If

        If rdoDeviceTypeColor_Acs.Checked Then
            myDeviceType = TargetModelType.COLOR
        Else
            myDeviceType = TargetModelType.Monochrome
        End If

    End Sub


#Region "FormControl Event"

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Call CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

End Class
End Namespace
