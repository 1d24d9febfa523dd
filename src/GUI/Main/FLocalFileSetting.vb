Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Main
''' <summary>
''' Dialog shown when a new local file is made: the user chooses the network fax type of the new
''' device; the caller reads SelectSipFaxType after it closes.
''' </summary>
Public Class FLocalFileSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>The network fax type of a new local file's device.</summary>
    Public Enum SipFaxType
        SipFax
        IPAddressFax
        NoSetting
    End Enum

    Private mySelectSipFaxType As SipFaxType = SipFaxType.NoSetting

    Sub New(ByVal _HelpFolderPath As String)
        MyBase.New()

        '/ この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '/ InitializeComponent() 呼び出しの後で初期化処理を記述します。
        Call myInit(_HelpFolderPath)

    End Sub

    ''' <summary>The fax type chosen (NoSetting until the user picks another).</summary>
    ReadOnly Property SelectSipFaxType() As SipFaxType
        Get
            Return mySelectSipFaxType
        End Get
    End Property

    ''' <summary>
    ''' 初期処理(Form生成部より呼び出される)
    ''' </summary>
    Private Sub myInit(ByVal _HelpFolderPath As String)
        '/ 画面コントロールの初期化
        Call CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _HelpFolderPath, True, False, True)

        CRadioButton.InitControl(rdoSipFax_Acs, ToolTip1)
        CRadioButton.InitControl(rdoIPAddressFax_Acs, ToolTip1)
        CRadioButton.InitControl(rdoNoSetting_Acs, ToolTip1)

        '/ 表示データ設定
        rdoNoSetting_Acs.Checked = True
    End Sub

    ''' <summary>
    ''' The choice follows the radio that is checked.
    ''' </summary>
    Private Sub rdoFaxType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged, rdoIPAddressFax_Acs.CheckedChanged, rdoNoSetting_Acs.CheckedChanged
        If rdoSipFax_Acs.Checked Then
            mySelectSipFaxType = SipFaxType.SipFax
        ElseIf rdoIPAddressFax_Acs.Checked Then
            mySelectSipFaxType = SipFaxType.IPAddressFax
        Else
            mySelectSipFaxType = SipFaxType.NoSetting
        End If
    End Sub

#Region "FormControl Event"

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Call CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

End Class
End Namespace
