' Edits one address-book entry in a modal dialog, with a separate docked user control for each
' send mode. The constructor sets up the form, the send mode list, the panels and the search-key
' combo. Load copies EditAbbr into the controls and shows the panel for its mode. ChangePanel
' swaps panels and, when entered address data would be lost, asks before resetting it. OK writes
' the controls back into EditAbbr, validates it, and checks group and program key links against
' OriginalAbbr before closing. Callers must set EditAbbr before showing the form, because Load and
' OK both read it.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.SdkLib
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library

Namespace GUI.Setting.Address.SpeedDial
Partial Public Class FSingleEdit

#Region "Constructor"
    ''' <summary>
    ''' InitializeComponent must run first, since myInit passes designer controls such as btnOK,
    ''' ToolTip1 and cmbSearchKey to the setup helpers.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub
#End Region

#Region "Member Valiables"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As CDevice
    ''' <summary>
    ''' Working copy that the controls read from and write into; the caller reads the result back
    ''' through EditAbbr after OK.
    ''' </summary>
    Private myEditAbbr As Device.Address.CAbbr
    ''' <summary>
    ''' Read only in btnOK_Click, where it is compared with the edited entry while unlinking it from
    ''' groups and program keys.
    ''' </summary>
    Private myOriginalAbbr As Device.Address.CAbbr
    Private mySendModeList As String()
    Private myMessageBox As CMessageBox

#End Region

#Region "Property"
    Public Property EditAbbr() As Device.Address.CAbbr
        Get
            Return myEditAbbr
        End Get
        Set(ByVal Value As Device.Address.CAbbr)
            myEditAbbr = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only because the form never hands the original back; it only needs it for the link
    ''' check on OK.
    ''' </summary>
    Public WriteOnly Property OriginalAbbr() As Device.Address.CAbbr
        Set(ByVal Value As Device.Address.CAbbr)
            myOriginalAbbr = Value
        End Set
    End Property

#End Region


#Region "Implement Method"
    ' 初期化処理
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        Me.myParameterInfo = _ParameterInfo
        Me.myDeviceInfo = _DeviceInfo
        ' Needs myParameterInfo already assigned, since the message box title comes from it.
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

        'フォームのスタイルを一括設定
        CFormUtility.SetFormStyle(Me, _
                             CFormUtility.FormSizeType.Size_600_440, _
                             btnOK, _
                             btnCancel, _
                             Nothing, _
                             ToolTip1, _
                             HelpProvider1, _
                             myParameterInfo.HelpFolderPath, _
                             True, _
                             False, _
                             True)

        InitControl()

        'SendModeリストの作成
        Utility.CAbbr.CreateSendModeList(mySendModeList, Me.myParameterInfo, Me.myDeviceInfo)
        InitPanel()

        ' コンボボックスの生成
        CreateCombo()

    End Sub

    ' パネルのサイズ・ドッキング設定
    Private Sub SetPanelProperty(ByVal objControl As Control)
        ' Fill docking stacks every mode panel in the same area, so visibility alone decides which
        ' one the user sees.
        With objControl
            .Dock = DockStyle.Fill
        End With
    End Sub

    ' パネルの表示設定を行う
    Private Sub SetPanelVisible(ByVal objControl As Control, ByVal blnVisible As Boolean)
        With objControl
            .Visible = blnVisible
        End With
    End Sub

    ' GUI設定処理
    Private Sub ObjectToGUI_AddressInfo()
        ' All eight mode controls are refreshed, not just the visible one, so hidden panels also
        ' show the defaults after ChangePanel resets the entry. Fax and Ifax also receive their
        ' fax configuration parts, and Box needs the parameter and device info.
        With Me.myEditAbbr
            'FAX
            ctlFax.ObjectToGUI(.SendConfiguration.AddressInfo.FaxMode, .FaxConfiguration.FaxCommonMode)
            'SMB
            ctlSmb.ObjectToGUI(.SendConfiguration.AddressInfo.SmbMode)
            'FTP
            ctlFtp.ObjectToGUI(.SendConfiguration.AddressInfo.FtpServerMode)
            'BOX
            ctlBox.ObjectToGUI(.SendConfiguration.AddressInfo.BoxMode, myParameterInfo, myDeviceInfo)
            'EMAIL
            ctlEmail.ObjectToGUI(.SendConfiguration.AddressInfo.EmailMode)
            'IFAX
            ctlIfax.ObjectToGUI(.SendConfiguration.AddressInfo.IfaxMode, .FaxConfiguration.IfaxMode.Capability)
            'SIPFAX
            ctlSipFax.ObjectToGUI(.SendConfiguration.AddressInfo.SipFaxMode)
            'IPAddressFax
            ctlIpAddrFax.ObjectToGUI(.SendConfiguration.AddressInfo.IPAddressFaxMode)
        End With
    End Sub

    ' GUI設定(CAbbr)
    Private Sub GUIToObject(ByVal objEditAbbr As Device.Address.CAbbr)
        ' Common fields are written first, then each mode's address data. The send mode comes from
        ' lblSendModeName.Tag, so Tag must be set or ToString raises an exception.
        With objEditAbbr
            ' 共通部
            .Name = txtName.Text
            .WellUse = chkWellUse_Acs.Checked
            .SearchKey = cmbSearchKey.SelectedValue
            .SendConfiguration.AddressInfo.SendMode = Me.lblSendModeName.Tag.ToString()
        End With

        GUIToObject_AddressInfo(objEditAbbr)
    End Sub

    ' GUI設定(CAddressInfo)
    Private Sub GUIToObject_AddressInfo(ByVal objEditAbbr As Device.Address.CAbbr)
        'AddressInfoのGUI設定を行う
        With objEditAbbr
            ' Every control writes back, including hidden ones, so IsDataEdited compares all
            ' modes' data and not just the visible panel.
            ctlFax.GUIToObject(.SendConfiguration.AddressInfo.FaxMode, .FaxConfiguration.FaxCommonMode)
            ctlSmb.GUIToObject(.SendConfiguration.AddressInfo.SmbMode)
            ctlFtp.GUIToObject(.SendConfiguration.AddressInfo.FtpServerMode)
            ctlBox.GUIToObject(.SendConfiguration.AddressInfo.BoxMode)
            ctlEmail.GUIToObject(.SendConfiguration.AddressInfo.EmailMode)
            ctlIfax.GUIToObject(.SendConfiguration.AddressInfo.IfaxMode, .FaxConfiguration.IfaxMode.Capability)
            ctlSipFax.GUIToObject(.SendConfiguration.AddressInfo.SipFaxMode)
            ctlIpAddrFax.GUIToObject(.SendConfiguration.AddressInfo.IPAddressFaxMode)
        End With
    End Sub


    'セントモードの値の取り出し表示するパネルの設定
    Private Sub ChangePanel(ByVal strSendMode As String)

        ' ObjectToGUI sets mySendMode to the loaded mode, so the first call (from Load) skips the
        ' edit check and only shows the panel.
        If mySendMode <> strSendMode Then
            ' For example, with an email address typed in and the mode switched to Fax, this asks
            ' first. No exits with the old panel and mySendMode unchanged. If nothing differs from
            ' the defaults, the switch happens without asking and without a reset.
            If Me.IsDataEdited Then '変更を行った?
                '入力された値はクリアされます。以降の処理を続けますか？
                If myMessageBox.ShowYesNoMsg("Message_ChangeComMode") = Windows.Forms.DialogResult.No Then
                    Exit Sub '////////////////////////////////////////////////////////////////////////////////////////////////////
                End If

                ' 現在の設定情報内容を初期化
                With myEditAbbr
                    .SendConfiguration.AddressInfo.SetDefault()
                    .FaxConfiguration.FaxCommonMode.SetDefault()
                    ' Assigned after the SetDefault calls so that the reset cannot overwrite the
                    ' newly chosen mode.
                    .SendConfiguration.AddressInfo.SendMode = strSendMode
                End With

                'オブジェクト設定で、次に表示する項目を設定する
                ObjectToGUI_AddressInfo()
            End If
        End If

        ' 一旦、表示を消す
        SetPanelVisible(Me.ctlNoSetting, False)
        ' Everything is hidden first so at most one panel stays visible. An unmatched mode leaves
        ' all panels hidden, but mySendMode is still updated.
        SetPanelVisible(Me.ctlFax, False)
        SetPanelVisible(Me.ctlSmb, False)
        SetPanelVisible(Me.ctlFtp, False)
        SetPanelVisible(Me.ctlBox, False)
        SetPanelVisible(Me.ctlEmail, False)
        SetPanelVisible(Me.ctlIfax, False)
        SetPanelVisible(Me.ctlSipFax, False)
        SetPanelVisible(Me.ctlIpAddrFax, False)

        ' One-Touch to Machine Setting Change Parts - START -
        Select Case strSendMode
            Case "None"
                Me.SetPanelVisible(Me.ctlNoSetting, True)
            Case "Email"
                Me.SetPanelVisible(Me.ctlEmail, True)
            Case "Ifax"
                Me.SetPanelVisible(Me.ctlIfax, True)
            Case "Ftp"
                Me.SetPanelVisible(Me.ctlFtp, True)
            Case "Smb"
                Me.SetPanelVisible(Me.ctlSmb, True)
            Case "Box"
                Me.SetPanelVisible(Me.ctlBox, True)
            Case "Fax"
                Me.SetPanelVisible(Me.ctlFax, True)
            ' An empty mode is treated like "None".
            Case ""
                ' （NoSetting表示）
                Me.SetPanelVisible(Me.ctlNoSetting, True)
            Case "SipFax"
                Me.SetPanelVisible(Me.ctlSipFax, True)
            Case "IPAddressFax"
                Me.SetPanelVisible(Me.ctlIpAddrFax, True)
        End Select
        ' One-Touch to Machine Setting Change Parts - END -
        mySendMode = strSendMode
    End Sub

    '直前に表示されたパネル情報を変数に保持する
    Private mySendMode As String

    ''' <summary>
    ''' "Edited" means differing from defaults, not from the loaded entry. An untouched entry that
    ''' already holds an email address therefore still counts as edited. Work happens on copies so
    ''' myEditAbbr is not changed by the check.
    ''' </summary>
    Private Function IsDataEdited() As Boolean
        Dim currentAbbr As Device.Address.CAbbr = Me.myEditAbbr.Copy
        Dim defaultAbbr As Device.Address.CAbbr = Me.myEditAbbr.Copy

        GUIToObject(currentAbbr)

        ' Only AddressInfo is compared, so changes to name, search key or WellUse never trigger
        ' the prompt. Copying SendMode across keeps the mode itself from counting as an edit.
        With defaultAbbr.SendConfiguration.AddressInfo
            ' アドレス情報を初期化
            .SetDefault()

            '送信モードだけは退避
            .SendMode = currentAbbr.SendConfiguration.AddressInfo.SendMode
        End With

        IsDataEdited = Not currentAbbr.SendConfiguration.AddressInfo.Equals(defaultAbbr.SendConfiguration.AddressInfo)

    End Function


    '  サーチキーの生成およびコンボボックスの生成
    Private Sub CreateCombo()

        ' サーチキーのコンボボックス生成
        CFormUtility.SetComboBoxItem(Me.cmbSearchKey, _
        Utility.CDeviceInfo.GetSearchKeyItemList(Me.myDeviceInfo, False))

    End Sub

    ''' <summary>
    ''' The controls are filled before ChangePanel reads the send mode from lblSendModeName.Tag.
    ''' </summary>
    Private Sub FSingleEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ObjectToGUI()
        ChangePanel(Me.lblSendModeName.Tag.ToString)
    End Sub

    ' OKボタンクリック処理
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Validator reports the failing control's name here, and SetFocusErrorControl moves focus
        ' to it.
        Dim invalidControl As String = ""

        ' コントロール内容をオブジェクトに設定する
        GUIToObject(Me.myEditAbbr)

        ' 入力チェック
        If Not Utility.CAbbr.Validator(Me.myEditAbbr, invalidControl, ctlBox.rdoSelectList_Acs.Checked.ToString) Then
            ' 無効なコントロールにフォーカスを設定
            SetFocusErrorControl(invalidControl)
            ' The dialog stays open, but myEditAbbr already holds the invalid input written by
            ' GUIToObject.
            Exit Sub
        End If

        ' An entry that a group or program key uses asks first when its send mode no longer fits
        ' them; Yes unlinks it there, No keeps the dialog open.
        With myDeviceInfo.DeviceData.Address
            ' OrElse and AndAlso short-circuit, so the unlink prompt appears only when a group or
            ' program key links this AbbrNo. Unlinked entries close directly.
            If (Utility.CGroupAbbr.IsFoundLinkAbbrData(.GroupAbbrCollection, myEditAbbr.AbbrNo) OrElse Utility.CProgramKey.IsFoundLinkAbbrData(.ProgramKeyCollection, myEditAbbr.AbbrNo)) _
                    AndAlso Utility.CAbbr.LinkCancelToGroupAndProgram(myOriginalAbbr, myEditAbbr, .GroupAbbrCollection, .ProgramKeyCollection, myParameterInfo) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End With

        'ダイアログの戻り値を設定する
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    ' キャンセルボタンクリック処理
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' ダイアログの戻り値設定
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#Region "ショートカットキーの定義"
    ''' <summary>
    ''' ショートカットキーの定義としてALT+F4のイベント定義をする。（因みにCTRL+ESCはダメ）
    ''' </summary>
    ''' <param name="sender">イベントConnection object</param>
    ''' <param name="e">イベントConnection details</param>
    ''' <remarks></remarks>
    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown


        ' Alt+F4でイベントcancell発生
        If (e.Alt = True) AndAlso (e.KeyCode = Keys.F4) Then
            ' Routing Alt+F4 through the Cancel button makes the dialog return Cancel, just as a
            ' click would.
            Me.btnCancel.PerformClick()
        End If
    End Sub
#End Region

#Region "HELPリンクに移動"
    ''' <summary>
    '''  HELPリンクに移動
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help through HelpProvider1, whose folder path myInit passed to SetFormStyle.
        CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

#End Region

End Class
End Namespace
