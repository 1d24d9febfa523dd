' A modal dialog that edits one program key (a CProgramKey) for a device. The constructor stores
' the parameter and device info, loads the resource texts and sets up every destination control.
' On Load, ObjectToGUI copies the key into the labels and controls, and ChangeSendMode shows the
' panel for the key's send mode. OK and the two detail buttons call GUIToObject to write the
' controls back into myEditProgramKey and then run the validator; when validation fails,
' SetFocusErrorControl moves focus to the failing control and shows the message. The caller must
' set EditProgramKey and OriginalProgramKey before the form loads, and after DialogResult.OK it
' reads the result back through EditProgramKey.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

Namespace GUI.Setting.Address.ProgramKey
    ''' <summary>
    ''' Edits a single program key; the send group and send mode decide which destination panel is
    ''' shown and which control writes back into the key.
    ''' </summary>
    Public Class FSingleEdit
        Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

        ''' <summary>
        ''' InitializeComponent has to run first, because myInit configures controls it creates and
        ''' reads MessageBoxTitle from _ParameterInfo, so that argument cannot be Nothing.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)

            'この呼び出しは Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化処理を追加します。
            myInit(_ParameterInfo, _DeviceInfo)
        End Sub

#End Region

#Region "メンバ宣言"

        ''' <summary>
        ''' Supplies resource-backed names, help paths and model support checks; it is used
        ''' throughout for label text.
        ''' </summary>
        Private myParameterInfo As CParameterInfo
        Private myDeviceInfo As CDevice
        ''' <summary>
        ''' Working key that the form reads and writes in place. A detail dialog that closes with OK
        ''' replaces it with a fresh copy, so the caller must read EditProgramKey after close rather
        ''' than keep the instance it passed in.
        ''' </summary>
        Private myEditProgramKey As CProgramKey
        ''' <summary>
        ''' Baseline key. Detail dialogs get copies of it, DefaultSetting compares send groups
        ''' against those copies, and InitData and ChangeSendGroup reset it along with the edit key.
        ''' </summary>
        Private myOriginalProgramKey As CProgramKey
        Private mySendModeList As String()
        Private myMessageBox As CMessageBox

        ''' <summary>
        ''' Label prefixes; ObjectToGUI_ScanSetting and ObjectToGUI_CommunicationSetting append the
        ''' on or off text to them.
        ''' </summary>
        Private myScanSetting As String
        Private myCommunicationSetting As String

        ''' <summary>
        ''' On and off suffixes shared by both summary labels, so one switch of these texts changes
        ''' both labels.
        ''' </summary>
        Private myOnMessage As String
        Private myOffMessage As String

        ''' <summary>
        ''' Send mode currently shown. ObjectToGUI sets it from the key, ChengePanelSetting updates
        ''' it, and GUIToObject writes it back as the key's SendMode, which keeps the visible panel
        ''' and the saved mode in step.
        ''' </summary>
        Private mySendMode As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' The caller assigns the key to edit before showing the form and reads it back after OK;
        ''' Cancel does not restore it.
        ''' </summary>
        Public Property EditProgramKey() As CProgramKey
            Get
                Return myEditProgramKey
            End Get
            Set(ByVal value As CProgramKey)
                myEditProgramKey = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set before Load, because InitData, DefaultSetting and both detail buttons use
        ''' it; if it is Nothing, the Copy calls throw a NullReferenceException.
        ''' </summary>
        Public WriteOnly Property OriginalProgramKey() As CProgramKey
            Set(ByVal value As CProgramKey)
                myOriginalProgramKey = value
            End Set
        End Property

#End Region

#Region "各画面別(以下で設定)"

        ''' <summary>
        ''' Fields and resource texts are filled before any control is set up, because later label
        ''' building relies on them.
        ''' </summary>
        Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)

            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo
            ' Every error and confirmation message box of this form uses the parameter info's
            ' title.
            myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

            ' Empty fallback arguments mean a missing resource yields whatever CResource returns
            ' for them; the texts are read once here and reused for every label rebuild.
            myScanSetting = CResource.GetResource("ListColumn_ScanSetting", "", "")
            myCommunicationSetting = CResource.GetResource("ListColumn_CommunicationSetting", "", "")

            myOnMessage = CResource.GetResource("ListColumn_SettingOn", "", "")
            myOffMessage = CResource.GetResource("ListColumn_SettingOff", "", "")

            'フォームスタイル設定
            CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
            myParameterInfo.HelpFolderPath, True, False, True)

            'コントロール毎に初期設定
            InitControl()
            ' Panels are prepared once here; afterwards ChengePanelSetting only toggles their
            ' visibility.
            InitPanel()

            '-----Lable色づけ-----
            Me.lblSendGroup.Text = Me.lblSendGroup.Text + "*"

        End Sub

        ''' <summary>
        ''' Gives each destination control its definition, the shared necessary-mark label and the
        ''' tooltip, so every panel marks required fields the same way.
        ''' </summary>
        Private Sub InitControl()

            txtName.InitControl(DefAddress_ProgramKey.Name, _
                UserComponent.PsaInputText.ControlType.InputText, _
                lblName_Acs, _
                lblNecessary, _
                ToolTip1)

            '機能設定2には、ファクスモードは存在しない
            ctlFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FaxMode, _
                lblNecessary, ToolTip1, myParameterInfo.IsSupportFax2nd(myDeviceInfo, ""))

            ' The SMB, FTP, Email, Ifax, SipFax and IP-address-fax controls take the same three
            ' arguments: their definition, the necessary mark and the tooltip.
            ctlSmb.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SmbMode, _
                lblNecessary, ToolTip1)

            ctlFtp.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode, _
                lblNecessary, ToolTip1)

            ' The box control lists boxes in program-selection mode and receives the device's
            ' permanent security setting, which it uses when presenting the list.
            ctlBox.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.BoxMode, _
                ToolTip1, _
                UserControl.FSelectList.DataType.SelectBoxFromProgram, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security)

            ctlEmail.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.EmailMode, _
                lblNecessary, ToolTip1)

            'IFax
            ctlIfax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IfaxMode, _
                lblNecessary, ToolTip1)

            ' The abbreviated-number and group controls need no definition arguments.
            ctlAbbr.InitControl()
            ctlGroup.InitControl()


            'SipFax
            ctlSipFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SipFaxMode, _
                lblNecessary, ToolTip1)

            'IP-Address-Fax
            ctlIpAddFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode, _
                lblNecessary, ToolTip1)

        End Sub

        ''' <summary>
        ''' Docking to Fill makes whichever panel is visible take the whole host area.
        ''' </summary>
        Private Sub SetPanelProperty(ByVal objControl As Control)
            With objControl
                .Dock = DockStyle.Fill
            End With
        End Sub

        ''' <summary>
        ''' Panels overlap, so visibility alone decides which one the user sees.
        ''' </summary>
        Private Sub SetPanelVisible(ByVal objControl As Control, ByVal blnVisible As Boolean)
            With objControl
                .Visible = blnVisible
            End With
        End Sub

        ''' <summary>
        ''' The value is the raw mode string (for example "Ftp"); the display text is the
        ''' program-key name that the parameter info returns for it.
        ''' </summary>
        Private Function CreateComboItem(ByVal strMode As String) As CComboBoxListItem

            Return New CComboBoxListItem(strMode, _
                myParameterInfo.GetSendModeNameProgramKey(strMode, True))

        End Function

        ''' <summary>
        ''' Builds combo items only for modes that IsViewComMode accepts for the current send group.
        ''' </summary>
        Private Sub CreateCombo()

            Dim I As Integer
            Dim colList As New ArrayList

            For I = 0 To UBound(mySendModeList) - 1

                If IsViewComMode(mySendModeList(I)) Then
                    colList.Add(CreateComboItem(mySendModeList(I)))
                End If
            Next

        End Sub

        ''' <summary>
        ''' Compares the send-group label text literally. "Scan" accepts Email, Ftp, Smb, Box, Abbr,
        ''' GroupAbbr and None; "Fax" accepts Email, Box, Fax, Abbr, GroupAbbr and None; any other
        ''' label text returns False for every mode. For example, Ftp under "Fax" returns False.
        ''' </summary>
        Private Function IsViewComMode(ByVal strSendMode As String) As Boolean

            If Me.lblSendGroupType.Text = "Scan" Then
                Select Case strSendMode
                    Case "Email", "Ftp", "Smb", "Box", "Abbr", "GroupAbbr", "None"
                        Return True
                    Case Else
                        Return False
                End Select

            End If

            If Me.lblSendGroupType.Text = "Fax" Then
                Select Case strSendMode
                    Case "Email", "Box", "Fax", "Abbr", "GroupAbbr", "None"
                        Return True
                    Case Else
                        Return False
                End Select
            End If

            Return False

        End Function

        ''' <summary>
        ''' The items must expose properties named DisplayMember and ValueMember, because the
        ''' binding below looks them up by those names.
        ''' </summary>
        Private Sub SetComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)

            With target
                .DataSource = itemList
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With

        End Sub

        ''' <summary>オブジェクト⇒GUI</summary>
        Private Sub ObjectToGUI()

            ' Changes the key as well as the display: empty flags, an empty send group and the
            ' Monochrome fax colour are written into myEditProgramKey before any label is built.
            With myEditProgramKey

                ' An empty flag is set to the string "True" before the labels are built. A stored
                ' value is kept, so the summary labels show what the key holds.
                If .EnableCommunicationSetting = "" Then
                    .EnableCommunicationSetting = Boolean.TrueString
                End If
                If .EnableScanSetting = "" Then
                    .EnableScanSetting = Boolean.TrueString
                End If


                'キー番号
                Me.txtKeyNo.Text = .DispKeyNo
                'ProgramKey名
                Me.txtName.Text = .Name

                '▼未設定の時は、スキャン機能をデフォルト
                If .SendConfiguration.SendGroup = "" Then
                    ' An empty group becomes "Scan" in the key itself, so GUIToObject and
                    ' IsDataEdited later treat it as a scan key.
                    .SendConfiguration.SendGroup = "Scan"
                End If


                '▼宛先の種類がファックスの場合で
                ''▼Koraが選択されている場合
                If .SendConfiguration.SendGroup = "Fax" And .WhatIsMyTargetModel = CEnumDefine.TargetModelType.Monochrome Then
                    ''▼を規定値に
                    .JobCommonConfiguration.ColorInfo.AutoInfo = "False"
                    ' A Fax key for the Monochrome model is held to black with auto colour off. This is
                    ' rewritten on every load.
                    .JobCommonConfiguration.ColorInfo.Mode = "Black"
                End If


                ''エントリー種別
                Me.lblSendGroupType.Text = myParameterInfo.GetSendGroupName(.WhatIsMySendGroup.ToString)
                ''対象機種
                Me.lblTargetModel.Text = myParameterInfo.GetTargetModelName(.WhatIsMyTargetModel.ToString)
                ''宛先の種類
                Me.lblSendModeType.Text = myParameterInfo.GetSendModeNameProgramKey(.SendConfiguration.AddressInfo.SendMode, True)

                ''対象機種表示制御
                Select Case .SendConfiguration.AddressInfo.SendMode
                    ' The target-model label and its title appear only for these modes; every
                    ' other mode hides both.
                    Case "IPAddressFax", "SipFax", "Abbr", "GroupAbbr", "None"
                        '表示
                        Me.lblTargetModel.Visible = True
                        Me.lblTargetTitle.Visible = True
                    Case Else
                        '非表示
                        Me.lblTargetModel.Visible = False
                        Me.lblTargetTitle.Visible = False
                End Select

                ''ファックスモード
                ObjectToGUI_AddressInfo()


                ' 自動解像度(A4)・A4に移動(固定値対応)
                Select Case .WhatIsMyTargetModel
                    ' On the Color model the scan setting is forced on; CStr(True) gives "True".
                    ' The stored value is overwritten, so the label built below always shows on
                    ' for Color.
                    Case CEnumDefine.TargetModelType.Color
                        .EnableScanSetting = CStr(True)
                End Select

                ' Built after all the forcing above, so the labels reflect the final key values;
                ' mySendMode is taken from the key right after this.
                ObjectToGUI_ScanSetting(.EnableScanSetting)
                ObjectToGUI_CommunicationSetting(.EnableCommunicationSetting)

                ' ---- ADD 2014.5.20 start
                mySendMode = .SendConfiguration.AddressInfo.SendMode
                ' ---- ADD 2014.5.20 end

            End With

        End Sub

        ''' <summary>
        ''' Builds "prefix + on/off" for the scan label. An empty flag shows off and returns early.
        ''' Otherwise CType parses "True" or "False" in any case, or numeric text such as "0" for
        ''' False; any other text throws InvalidCastException.
        ''' </summary>
        Private Sub ObjectToGUI_ScanSetting(ByVal strSettingMode As String)

            Dim returnString As String
            Dim returnBool As Boolean
            Dim setMode As Boolean = True

            returnString = myScanSetting

            If strSettingMode = "" Then
                returnString = returnString & myOffMessage
                Me.lblScanSetting.Text = returnString
                Exit Sub

            End If

            ' Reached only with non-empty text, because the empty case has already returned.
            returnBool = CType(strSettingMode, Boolean)

            Select Case returnBool

                Case False

                    returnString = returnString & myOffMessage

                ' setMode is fixed at True, so this branch is simply the True case.
                Case setMode

                    returnString = returnString & myOnMessage

            End Select

            Me.lblScanSetting.Text = returnString

        End Sub
        ''' <summary>
        ''' Same rules as the scan label, but writes lblCommunicationSetting; "false" shows the
        ''' communication prefix followed by the off text.
        ''' </summary>
        Private Sub ObjectToGUI_CommunicationSetting(ByVal strSettingMode As String)

            Dim returnString As String
            Dim returnBool As Boolean
            Dim setMode As Boolean = True

            returnString = myCommunicationSetting

            If strSettingMode = "" Then
                returnString = returnString & myOffMessage
                Me.lblCommunicationSetting.Text = returnString
                Exit Sub

            End If

            returnBool = CType(strSettingMode, Boolean)

            Select Case returnBool

                Case False

                    returnString = returnString & myOffMessage

                Case setMode

                    returnString = returnString & myOnMessage

            End Select

            Me.lblCommunicationSetting.Text = returnString

        End Sub

        ''' <summary>GUI⇒オブジェクト</summary>
        Private Sub GUIToObject(ByRef objProgramKey As CProgramKey)
            'ProgramKeyNumber
            Me.GUIToObject_Header(objProgramKey, _
                                   Me.txtName.Text, _
                                   myEditProgramKey.SendConfiguration.SendGroup, _
                                   mySendMode)

            'AddressInfo
            Me.GUIToObject_AddressInfo(objProgramKey)

        End Sub
        ''' <summary>
        ''' Maps the label back to a group name. "Fax" gives "Fax", and anything else, including
        ''' empty or localised text, gives "Scan".
        ''' </summary>
        Private Function GetSendGroup() As String

            If lblSendGroupType.Text = "Scan" Then
                Return "Scan"
            End If
            If lblSendGroupType.Text = "Fax" Then
                Return "Fax"
            End If
            Return "Scan"
        End Function
        ''' <summary>GUI⇒オブジェクト_Hedder</summary>
        Private Sub GUIToObject_Header(ByRef objProgramKey As CProgramKey, _
                                    ByVal strName As String, ByVal strSendGroup As String, ByVal strSendMode As String)

            ' Takes the values as parameters so IsDataEdited can apply the same header to a
            ' scratch copy instead of the live key.
            With objProgramKey
                'プログラム名称
                .Name = strName
                ' The send group is written as passed. GUIToObject passes the key's existing
                ' group, so editing never changes it here.
                .SendConfiguration.SendGroup = strSendGroup
                'File、Email
                .SendConfiguration.AddressInfo.SendMode = strSendMode
            End With
        End Sub

        ''' <summary>GUI⇒オブジェクト_AddressInfo</summary>
        Private Sub GUIToObject_AddressInfo(ByRef objProgramKey As CProgramKey)
            ' Only the control for the key's current send mode writes back; the settings of other
            ' modes stay as they were, and a mode not listed writes nothing.
            With objProgramKey
                Select Case .WhatIsMySendMode

                    Case CEnumDefine.SendModeType.Fax

                        ' Fax also writes the common fax options (FaxCommonMode) alongside the
                        ' address, and Ifax writes the capability in the same way.
                        ctlFax.GUIToObject(.SendConfiguration.AddressInfo.FaxMode, _
                            .FaxConfiguration.FaxCommonMode)

                    Case CEnumDefine.SendModeType.Smb

                        ctlSmb.GUIToObject(.SendConfiguration.AddressInfo.SmbMode)

                    Case CEnumDefine.SendModeType.Ftp

                        ctlFtp.GUIToObject(.SendConfiguration.AddressInfo.FtpServerMode)

                    Case CEnumDefine.SendModeType.Box

                        ctlBox.GUIToObject(.SendConfiguration.AddressInfo.BoxMode)

                    Case CEnumDefine.SendModeType.Email

                        ctlEmail.GUIToObject(.SendConfiguration.AddressInfo.EmailMode)

                    Case CEnumDefine.SendModeType.Ifax

                        ctlIfax.GUIToObject(.SendConfiguration.AddressInfo.IfaxMode, _
                            .FaxConfiguration.IfaxMode.Capability)

                    Case CEnumDefine.SendModeType.GroupAbbr

                        ' The group control writes only the group number, while the Abbr control
                        ' below receives the whole AddressInfo.
                        ctlGroup.GUIToObject(.SendConfiguration.AddressInfo.GroupAbbrNo)

                    Case CEnumDefine.SendModeType.Abbr

                        ctlAbbr.GUIToObject(.SendConfiguration.AddressInfo)

                    Case CEnumDefine.SendModeType.SipFax

                        ctlSipFax.GUIToObject(.SendConfiguration.AddressInfo.SipFaxMode)

                    Case CEnumDefine.SendModeType.IPAddressFax

                        ctlIpAddFax.GUIToObject(.SendConfiguration.AddressInfo.IPAddressFaxMode)

                End Select

            End With
        End Sub

        ''' <summary>
        ''' Writes the controls into the live key, then validates with the final flag True, whereas
        ''' the detail buttons pass False. The box radio state is passed as the string "True" or
        ''' "False".
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

            Dim strErr As String = ""

            GUIToObject(myEditProgramKey)

            If Not Utility.CProgramKey.Validator(myEditProgramKey, strErr, Me.ctlBox.rdoSelectList_Acs.Checked.ToString, True) Then
                ' On failure DialogResult stays unset, so the dialog remains open with focus on
                ' the failing control.
                SetFocusErrorControl(strErr)
                Exit Sub
            End If

            ' Setting DialogResult closes the modal form and returns OK to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End Sub

        ''' <summary>
        ''' By now the key may already hold values written by a detail button's GUIToObject call, so
        ''' the caller should ignore EditProgramKey after Cancel.
        ''' </summary>
        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' Validates before opening the scan details so the detail form starts from a key that
        ''' passes the validator. The detail form works on copies, so its Cancel leaves
        ''' myEditProgramKey untouched.
        ''' </summary>
        Private Sub btnScanSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanSetting_AcsD.Click

            Dim objDetail As Detail.FScanSetting
            Dim strErr As String = ""

            ' Validateして問題があればメッセージを出して抜ける
            ' IsValicate
            GUIToObject(myEditProgramKey)
            If Not Utility.CProgramKey.Validator(myEditProgramKey, strErr, Me.ctlBox.rdoSelectList_Acs.Checked.ToString, False) Then
                SetFocusErrorControl(strErr)
                Exit Sub
            End If

            '詳細画面の表示
            Me.Cursor = Cursors.WaitCursor
            ' The wait cursor covers only the construction of the detail form, not the time it is
            ' open.
            objDetail = New Detail.FScanSetting(Me, myParameterInfo, myDeviceInfo)
            Me.Cursor = Cursors.Default

            With objDetail
                .OriginalProgramKey = myOriginalProgramKey.Copy
                .EditProgramKey = myEditProgramKey.Copy
                ' Applies the send-group defaults to the edit copy only, by comparing it with the
                ' original copy.
                DefaultSetting(.EditProgramKey, .OriginalProgramKey)

                'OKで閉じられた時は情報取得
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Copies the result again so this form never shares an instance with the
                    ' disposed detail form; only the scan label is refreshed.
                    myEditProgramKey = .EditProgramKey.Copy()
                    ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
                End If
            End With

            ' A form shown with ShowDialog is not disposed on close, so it is released explicitly
            ' here.
            objDetail.Dispose()

            objDetail = Nothing


        End Sub

        ''' <summary>
        ''' This acts only on a key that is not an entry and whose send group differs from the
        ''' original's. Scan gets 200x200 dpi, Jpeg and text/printed-photo. Fax gets Fine and Tiff,
        ''' except IPAddressFax on the Color model, which gets Pdf.
        ''' </summary>
        Private Sub DefaultSetting(ByVal objEditProgramKey As CProgramKey, ByVal objOriginalProgramKey As CProgramKey)
            ' Entries keep their settings; a non-entry key whose group is unchanged is also left
            ' alone.
            With objEditProgramKey
                If .IsEntry = False Then
                    ' For example, an edit key in Fax with an original in Scan gets "Fine"
                    ' resolution; as an IPAddressFax key on Monochrome it then gets "Tiff".
                    If .WhatIsMySendGroup <> objOriginalProgramKey.WhatIsMySendGroup Then

                        Select Case .WhatIsMySendGroup

                            Case CEnumDefine.SendGroupType.Scan
                                .ScanConfiguration.Resolution.Type = "Dpi200x200"
                                .ScanConfiguration.FileFormat = "Jpeg"
                                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"

                            Case CEnumDefine.SendGroupType.Fax
                                .ScanConfiguration.Resolution.Type = "Fine"
                                ' Only the IPAddressFax and Color combination gets "Pdf"; every
                                ' other fax case gets "Tiff".
                                If .WhatIsMySendMode = CEnumDefine.SendModeType.IPAddressFax Then
                                    If .WhatIsMyTargetModel = CEnumDefine.TargetModelType.Color Then
                                        .ScanConfiguration.FileFormat = "Pdf"
                                    Else
                                        .ScanConfiguration.FileFormat = "Tiff"
                                    End If
                                Else
                                    .ScanConfiguration.FileFormat = "Tiff"
                                End If
                        End Select
                    End If
                End If
            End With
        End Sub

        ''' <summary>
        ''' Same flow as the scan-setting button, but no DefaultSetting is applied to the copies and
        ''' only the communication label is refreshed.
        ''' </summary>
        Private Sub btnCommunicationSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommunicationSetting_AcsD.Click

            Dim objDetail As Detail.FCommunicationSetting
            Dim strErr As String = ""

            ' Validateして問題があればメッセージを出して抜ける
            ' IsValicate
            GUIToObject(myEditProgramKey)
            If Not Utility.CProgramKey.Validator(myEditProgramKey, strErr, Me.ctlBox.rdoSelectList_Acs.Checked.ToString, False) Then
                SetFocusErrorControl(strErr)
                Exit Sub
            End If


            '詳細画面の表示
            Me.Cursor = Cursors.WaitCursor
            ' The detail form receives this form as its owner, plus the same parameter and device
            ' info.
            objDetail = New Detail.FCommunicationSetting(Me, myParameterInfo, myDeviceInfo)
            Me.Cursor = Cursors.Default

            With objDetail
                .OriginalProgramKey = myOriginalProgramKey.Copy
                .EditProgramKey = myEditProgramKey.Copy
                'OKで閉じられた時は情報取得
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' An OK result replaces the working key with a copy, so any scan changes the
                    ' detail form carried are kept as well.
                    myEditProgramKey = .EditProgramKey.Copy()
                    ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)
                End If
            End With
            objDetail.Dispose()

            objDetail = Nothing

        End Sub

        ''' <summary>エラーコントロールへフォーカスをセットする</summary>
        ''' <param name="strErrorResource"></param>
        ''' <remarks></remarks>
        Private Sub SetFocusErrorControl(ByVal strErrorResource As String)

            ' Marks that the first pass below handled the error, so the second pass is skipped.
            Dim isError As Boolean = False

            ' The first pass checks ErrorItem_ABBR against Fixed.ABBR codes; a match moves focus,
            ' shows the message and stops.
            Select Case ErrorItem_ABBR

                Case Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                    ctlFtp.txtPortNo.Focus()
                    isError = True

                    '宛先の選択方法が"一覧から選択"状態かをチェックする
                Case Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_Name, Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_BoxID
                    ' When the selection method is "select from list", the box name cannot be
                    ' typed, so focus goes to the browse button; otherwise it goes to the text
                    ' box.
                    If Me.ctlBox.rdoSelectList_Acs.Checked Then
                        ctlBox.btnBrowse_AcsD.Focus()
                    Else
                        ctlBox.txtBox.Focus()
                    End If
                    isError = True
                ' A send-mode error has no control to focus, so it only triggers the message.
                Case Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                    isError = True

            End Select


            If isError = True Then

                '共通処理
                myMessageBox.ShowErrorMsgBackDetail(strErrorResource, ErrorFormatPatternValue)
                ' Leaving here keeps the message from being shown a second time by the code below.
                Exit Sub
            End If

            ' Only the first error list entry decides focus; its item code is matched against the
            ' Fixed.PROGRAM_KEY fields.
            Select Case CType(ErrorLists(0), ErrorListItem).ErrorItem_PROGRAM_KEY

                Case Fixed.PROGRAM_KEY.Name
                    Me.txtName.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_SendGroup
                    Me.lblSendGroup.Focus()

                ' No control is focused for a send-mode error, but the message below is still
                ' shown.
                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SendMode

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_EmailMode_ToInfo
                    ctlEmail.txtAddress.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_User
                    ctlFtp.txtUserID.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Password
                    ctlFtp.txtPassword.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Folder
                    ctlFtp.txtFilePath.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Address
                    ctlFtp.txtHost.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                    ctlFtp.txtPortNo.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Proxy
                    ctlFtp.chkProxy_Acs.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Anonymous
                    ctlFtp.chkAnonymous_Acs.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Passive
                    ctlFtp.chkPassive_Acs.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_Host
                    ctlSmb.txtHost.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_User
                    ctlSmb.txtUserID.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_Password
                    ctlSmb.txtPassword.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_Folder
                    ctlSmb.txtFilePath.Focus()

                    '宛先の選択方法が"一覧から選択"状態かをチェックする
                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_BoxMode_Name, Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_BoxMode_BoxID
                    ' Same rule as the first pass: the list mode focuses the browse button,
                    ' otherwise the text box.
                    If Me.ctlBox.rdoSelectList_Acs.Checked Then
                        ctlBox.btnBrowse_AcsD.Focus()
                    Else
                        ctlBox.txtBox.Focus()
                    End If

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FaxMode_PhoneNumber
                    ctlFax.txtNumber.Focus()

                ' Fax capability and modem errors focus the first option in their group, such as
                ' the G3 check box or the V34 radio button.
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_FaxCapability
                    ctlFax.chkG3_Acs.Focus()

                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_V34Modem
                    ctlFax.rdoV34_Acs.Focus()

                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_Ecm
                    ctlFax.rdoECM_Acs.Focus()

                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_Overseas
                    ctlFax.chkComm_Acs.Focus()

                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_Check
                    ctlFax.chkCheck_Acs.Focus()


                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_IfaxMode_ToInfo
                    ctlIfax.txtAddress.Focus()

                ' Abbreviated and group numbers are picked from a list, so their browse buttons
                ' take focus.
                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_AbbrNo
                    ctlAbbr.btnBrowse_AcsD.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_GroupAbbrNo
                    ctlGroup.btnBrowse_AcsD.Focus()


                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_IpAdrfax_Host
                    ctlIpAddFax.txtHost.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_IpAdrfax_PortNo
                    ctlIpAddFax.txtPortNumber.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_Sipfax_TellNo
                    ctlSipFax.txtPhoneNumber.Focus()

            End Select

            ' Every path that reaches here, including item codes with no matching case, shows the
            ' message after any focus change.
            myMessageBox.ShowErrorMsgBackDetail(strErrorResource, ErrorFormatPatternValue)

        End Sub

        Private Sub cmbSendMode_Leave(ByVal sender As Object, ByVal e As System.EventArgs)


        End Sub

        ''' <summary>
        ''' ObjectToGUI sets mySendMode from the key, so ChangeSendMode gets the same value, skips
        ''' the edited-data check and only shows the matching panel.
        ''' </summary>
        Private Sub FSingleEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            'キー項目は修正できない。
            ObjectToGUI()
            ChangeSendMode(mySendMode)

        End Sub

        ''' <summary>
        ''' データに変更があるかチェックする
        ''' </summary>
        ''' <param name="strSendGroup">データをオブジェクトに入れる際のSendGroup</param>
        ''' <param name="strSendMode">データをオブジェクトに入れる際のSendMode</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsDataEdited(ByVal strSendGroup As String, ByVal strSendMode As String) As Boolean

            ' Scratch copy that receives the current control values.
            Dim edit As CProgramKey '現状データ保持
            Dim newer As CProgramKey '初期データ保持

            'この関数を呼んだ段階ですでにObjectToGUIで表示項目をデフォルト設定しているため、再度デフォルト設定を行う
            edit = myEditProgramKey.Copy
            newer = myEditProgramKey.Copy
            ' Applies the given group and mode and the visible control values to the scratch copy
            ' only, leaving the live key unchanged.
            Me.GUIToObject_Header(edit, _
                            Me.txtName.Text, _
                            strSendGroup, _
                            strSendMode)
            Me.GUIToObject_AddressInfo(edit)

            '一部データについては初期データ保持のみのためセットしない(value→vmWorkDefaultsでデフォルト値セット)
            Utility.CProgramKey.SettingDefault(newer)

            ' After the defaults are applied, group and mode are copied from edit, so a mode or
            ' group change alone never counts as an edit.
            With newer
                .SendConfiguration.SendGroup = edit.SendConfiguration.SendGroup
                .SendConfiguration.AddressInfo.SendMode = edit.SendConfiguration.AddressInfo.SendMode
            End With

            ' The sections are checked in order with each section's Equals, and the first
            ' difference returns True, meaning the user moved away from the defaults.
            IsDataEdited = False '初期化

            If Not edit.IsEnableScanSetting.Equals(newer.IsEnableScanSetting) Then
                IsDataEdited = True
            ElseIf Not edit.IsEnableCommunicationSetting.Equals(newer.IsEnableCommunicationSetting) Then
                IsDataEdited = True
            ElseIf Not edit.JobCommonConfiguration.Equals(newer.JobCommonConfiguration) Then
                IsDataEdited = True
            ElseIf Not edit.ScanConfiguration.Equals(newer.ScanConfiguration) Then
                IsDataEdited = True
            ElseIf Not edit.SendConfiguration.Equals(newer.SendConfiguration) Then
                IsDataEdited = True
            ElseIf Not edit.FaxConfiguration.Equals(newer.FaxConfiguration) Then
                IsDataEdited = True
            End If
        End Function

        ''' <summary>
        ''' 送信方法変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ChangeSendMode(ByVal strSendMode As String)

            ' Data is reset only when the mode really changes and IsDataEdited reports edits.
            ' Answering No exits before ChengePanelSetting, so the panel and mySendMode stay as
            ' they were.
            If mySendMode <> strSendMode Then
                ' Passes the current mode, not the new one, so the check compares what the user
                ' edited under the mode being left.
                If IsDataEdited(GetSendGroup, mySendMode) Then
                    If myMessageBox.ShowYesNoMsg("Message_ChangeComMode") = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If

                    ' Both keys are reset to defaults before the new mode is written, and then the
                    ' controls are redrawn from the reset key.
                    InitData()
                    myEditProgramKey.SendConfiguration.AddressInfo.SendMode = strSendMode
                    DispInitData()
                End If
            End If

            ' Also reached when no data was edited, so the panel switches without resetting the
            ' key.
            ChengePanelSetting(strSendMode)

        End Sub

        ''' <summary>
        ''' 宛先の種類に応じて、パネル表示を変更する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ChengePanelSetting(ByVal strSendMode As String)

            '全パネル非表示
            SetPanelVisible(ctlNoSetting, False)
            ' Every panel is hidden first, so exactly one is visible for the listed modes; an
            ' unlisted mode leaves them all hidden.
            SetPanelVisible(ctlFax, False)
            SetPanelVisible(ctlSmb, False)
            SetPanelVisible(ctlFtp, False)
            SetPanelVisible(ctlBox, False)
            SetPanelVisible(ctlEmail, False)
            SetPanelVisible(ctlIfax, False)
            SetPanelVisible(ctlGroup, False)
            SetPanelVisible(ctlAbbr, False)
            SetPanelVisible(ctlIpAddFax, False)
            SetPanelVisible(ctlSipFax, False)

            '表示パネル特定
            Select Case strSendMode
                Case "None"
                    SetPanelVisible(ctlNoSetting, True)
                Case "Email"
                    SetPanelVisible(ctlEmail, True)
                Case "Ifax"
                    SetPanelVisible(ctlIfax, True)
                Case "Ftp"
                    SetPanelVisible(ctlFtp, True)
                Case "Smb"
                    SetPanelVisible(ctlSmb, True)
                Case "Box"
                    SetPanelVisible(ctlBox, True)
                Case "Fax"
                    SetPanelVisible(ctlFax, True)
                Case "Abbr"
                    SetPanelVisible(ctlAbbr, True)
                Case "GroupAbbr"
                    SetPanelVisible(ctlGroup, True)

                ' An empty mode shows the no-setting panel, the same as "None".
                Case ""
                    SetPanelVisible(ctlNoSetting, True)

                Case "SipFax"
                    SetPanelVisible(ctlSipFax, True)
                Case "IPAddressFax"
                    SetPanelVisible(ctlIpAddFax, True)
            End Select

            ' Records the shown mode; GUIToObject and IsDataEdited read it later.
            mySendMode = strSendMode

        End Sub

        ''' <summary>
        ''' 送信グループ変更時処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ChangeSendGroup()

            '変更で確認してNGならReturn
            If IsDataEdited(GetSendGroup, mySendMode) Then
                ' Answering No keeps the key, the display and the panel unchanged.
                If myMessageBox.ShowYesNoMsg("Message_ChangeSendGroup") = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Dim editKeyName As String = ""  '保持していた現状Key名
            Dim sendGroup As String = ""

            editKeyName = Me.myEditProgramKey.Name

            ' Both keys get an empty group before SettingDefault runs, so the defaults are applied
            ' to keys with no group.
            Me.myEditProgramKey.SendConfiguration.SendGroup = sendGroup '機種･宛先の種類別のデフォルト設定の前処理
            Me.myOriginalProgramKey.SendConfiguration.SendGroup = sendGroup '機種･宛先の種類別のデフォルト設定の前処理

            ' Resets both keys and then redraws the address controls and summary labels from the
            ' defaults.
            InitData()
            DispInitData()

            ' Forces the "None" panel, which also sets mySendMode to "None".
            ChengePanelSetting("None")

        End Sub

        ''' <summary>
        ''' データを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InitData()
            '機種のデフォルトデータを取得
            Utility.CProgramKey.SettingDefault(myEditProgramKey)
            ' The original is reset too, so DefaultSetting and the detail dialogs compare against
            ' the same default baseline.
            Utility.CProgramKey.SettingDefault(myOriginalProgramKey)
        End Sub

        ''' <summary>
        ''' 初期化されたデータを表示する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub DispInitData()

            '表示項目初期化
            Me.ObjectToGUI_AddressInfo()
            ' Only the address controls and the two summary labels are redrawn; the name,
            ' send-group and target-model labels keep their text.
            ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
            ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)

        End Sub

        Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

            'ALT+F4の場合キャンセルボタンを実行
            If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
                ' Alt+F4 goes through the Cancel button, so closing this way returns
                ' DialogResult.Cancel like the button does.
                btnCancel.PerformClick()
            End If

        End Sub

        ''' <summary>
        ''' Reselecting the send group goes through ChangeSendGroup, which asks for confirmation
        ''' when there are edits and resets the key.
        ''' </summary>
        Private Sub rdoSendGroupScan_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            '送信グループ再選択時
            Me.ChangeSendGroup()
        End Sub

        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' Opens help through the provider that SetFormStyle set up with the parameter info's
            ' help folder.
            CFormUtility.DoShowHelp(Me, HelpProvider1)
        End Sub

#End Region

    End Class

End Namespace
