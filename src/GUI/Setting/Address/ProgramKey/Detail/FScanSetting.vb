' Dialog for editing the scan settings of a program key. It loads the edited key into one control
' per setting, lists one row per setting in a ListView, and shows the matching control when a row
' is selected. The caller must set EditProgramKey and OriginalProgramKey before the form loads.
' Load maps the edit key into the controls, builds the rows, and only then attaches the
' DataChanged handlers, so later edits refresh that row's status and value. Rows and controls
' point at each other: a row's Tag holds the setting type and a control's Tag holds its row index.
' On OK the controls are written back into the edit key, which is then checked by the validator
' and by the disable-combination rules; any error keeps the dialog open, and choosing the disable
' button resets fields from the original key instead of reading the controls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.DisableCombination
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility

Namespace GUI.Setting.Address.ProgramKey.Detail

    ''' <summary>
    ''' プログラムキーのスキャン設定画面クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class FScanSetting
        Inherits System.Windows.Forms.Form

#Region "変数宣言"
        ''' <summary>
        ''' Pixels taken off the list width in InitListView before the five columns share it, so the
        ''' columns leave room for the vertical scroll bar; see the width example there.
        ''' </summary>
        Private Const SCROLLBAR_WIDTH As Integer = 22

        ''' <summary>List内のサブアイテムの位置</summary>
        Private Const COLUMN_STATUS As Integer = 0
        ''' <summary>
        ''' These indexes follow the order in which InitListView adds the columns and
        ''' CreateViewSubItem fills a row: item text is the status, then title, item name, display
        ''' value and validation result. Changing one of these orders without the others puts text
        ''' into the wrong column.
        ''' </summary>
        Private Const COLUMN_SUBJECT As Integer = 1
        Private Const COLUMN_ITEM As Integer = 2
        Private Const COLUMN_VALUE As Integer = 3
        ''' <summary>
        ''' The result column starts empty for each row. btnOK_Click clears it on every row and
        ''' SetErrorMessage fills it, so it only holds messages from the latest OK press.
        ''' </summary>
        Private Const COLUMN_RESULT As Integer = 4

        ''' <summary>登録情報を格納</summary>
        Private myEditProgramKey As Device.Address.CProgramKey
        ''' <summary>登録情報を格納</summary>
        Private myOriginalProgramKey As Device.Address.CProgramKey

        ''' <summary>基本情報格納(Form間で受渡し)</summary>
        Private myParameterInfo As CParameterInfo

        ''' <summary>デバイス情報格納(Form間で受渡し)</summary>
        Private myDeviceInfo As DataObjectV23.CDevice

        ''' <summary>List内の項目番号を特定する変数</summary>
        Private myListIndex As Integer

        ''' <summary>メッセージボックス表示用クラス</summary>
        Private myMessageBox As Library.CMessageBox
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 個別設定の結果情報を取得または設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditProgramKey() As Device.Address.CProgramKey
            Get
                ' Read by the caller after the dialog closes. GUIToObject writes into this object
                ' when OK is pressed, so after a successful OK it holds either the values from the
                ' controls or, when disable was chosen, the fields reset from the original key.
                Return myEditProgramKey
            End Get
            Set(ByVal Value As Device.Address.CProgramKey)
                ' Must be set before the form loads: the Load handler writes IsEnableScanSetting
                ' to it, and ObjectToGUI and the Disp methods read its send group, target model
                ' and scan fields without a Nothing check.
                myEditProgramKey = Value
            End Set
        End Property

        ''' <summary>
        ''' 個別設定の結果情報を取得またはセットします
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OriginalProgramKey() As Device.Address.CProgramKey
            Get
                ' Serves as the reference for defaults: GetDefaultData compares each control's
                ' value against it to mark changed rows, and InitObject copies its fields back
                ' when disable is chosen. This form only reads it.
                Return myOriginalProgramKey
            End Get
            Set(ByVal Value As Device.Address.CProgramKey)
                ' Also needed before Load, because InitForm builds every row's status from
                ' GetDefaultData, which reads this key.
                myOriginalProgramKey = Value
            End Set
        End Property
#End Region

#Region "初期処理"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_Parent">親フォーム</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _Parent As System.Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)

            InitializeComponent()

            ' InitializeComponent has to run first so the designer controls exist before myInit
            ' styles the form, docks the setting controls and adds the list columns.
            myInit(_Parent, _ParameterInfo, _DeviceInfo)

        End Sub

        ''' <summary>
        ''' 初期処理
        ''' </summary>
        ''' <param name="_Parent">親フォーム</param>
        ''' <remarks></remarks>
        Private Sub myInit(ByVal _Parent As System.Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)

            ' Kept for resource texts (the ON, OFF, AUTO and no-setting labels used by
            ' GetDisplayValue), for the help folder, and for the data folder that
            ' chkDisableCombination loads its rules from.
            myParameterInfo = _ParameterInfo
            ' Only passed on to ctlSize.SetData in ObjectToGUI, together with the edit key.
            myDeviceInfo = _DeviceInfo
            ' The message box title comes from the parameter info, so myParameterInfo has to be
            ' assigned before this line.
            myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

            ' Applies the fixed 600 by 440 form size and binds the OK and Cancel buttons, the
            ' tooltip and the help provider, with the help folder taken from the parameter info.
            CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ttpComSetting, hlpComSetting, myParameterInfo.HelpFolderPath, True, False, True)

            '画面表示位置を設定
            CFormUtility.SetFormPosition(_Parent, Me)

            InitControl()

            ' Docks every setting control to fill its parent, so whichever one
            ' lstSetting_SelectedIndexChanged makes visible takes the same area.
            AllInitialize()

            ' Only the columns are created here. Rows are added later on Load by InitForm, after
            ' the controls hold the key's values.
            InitListView(SCROLLBAR_WIDTH)

            ' The combination error text box and its splitter start hidden; btnOK_Click shows them
            ' only when the disable-combination check fails.
            VisibleCombinationErrorList(False)

        End Sub

        ''' <summary>
        ''' Splits the usable list width among five columns at 10%, 10%, 15% and 30%, and the last
        ''' column takes what is left. Example: a list 522 pixels wide minus the 22-pixel allowance
        ''' gives 500, so the widths are 50, 50, 75, 150 and 175. Columns is never cleared here, so
        ''' a second call would add a second set of five columns.
        ''' </summary>
        Public Sub InitListView(ByVal intScrollBarWidth As Integer)

            ' Kept as Double so each percentage keeps its fraction until CInt rounds that width on
            ' its own.
            Dim dblListWidth As Double = lstSetting.Width - intScrollBarWidth

            Dim intWidth1 As Integer = CInt(dblListWidth * 0.1)         ' 1列目の幅
            Dim intWidth2 As Integer = CInt(dblListWidth * 0.1)         ' 2列目の幅
            Dim intWidth3 As Integer = CInt(dblListWidth * 0.15)        ' 3列目の幅
            Dim intWidth4 As Integer = CInt(dblListWidth * 0.3)         ' 4列目の幅
            ' Taken as a remainder rather than as 35%, so rounding in the first four widths cannot
            ' leave the total a pixel or two off the usable width.
            Dim intWidth5 As Integer = CInt(dblListWidth) - (intWidth1 + intWidth2 + intWidth3 + intWidth4)
            ' 5列目の幅

            With lstSetting

                ' BeginUpdate and EndUpdate group the property changes and the five column
                ' additions into one repaint.
                .BeginUpdate()

                ' Detail view with single full-row selection. lstSetting_SelectedIndexChanged only
                ' reads the first selected index, and SelectListRow selects one row at a time.
                .View = View.Details
                .MultiSelect = False
                .GridLines = True
                .CheckBoxes = False
                ' HideSelection False keeps the selected row highlighted while focus moves into
                ' the setting control shown for it.
                .HideSelection = False
                ' Headers cannot be clicked, so rows cannot be re-sorted and each row's position
                ' stays equal to the index stored in its control's Tag.
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .FullRowSelect = True
                .HoverSelection = False

                ' Header texts come from resources. The Add order must match the COLUMN_
                ' constants.
                .Columns.Add(GetResource("ColumnName_Status"), intWidth1, HorizontalAlignment.Left)
                .Columns.Add(GetResource("ColumnName_Subject"), intWidth2, HorizontalAlignment.Left)
                .Columns.Add(GetResource("ColumnName_Item"), intWidth3, HorizontalAlignment.Left)
                .Columns.Add(GetResource("ColumnName_Value"), intWidth4, HorizontalAlignment.Left)
                .Columns.Add(GetResource("ColumnName_Result"), intWidth5, HorizontalAlignment.Left)

                .EndUpdate()

            End With

        End Sub

        ''' <summary>
        ''' リソース文字列検索
        ''' </summary>
        ''' <param name="strResource">検索対象文字列</param>
        ''' <returns>取得リソース文字列</returns>
        ''' <remarks></remarks>
        Private Function GetResource(ByVal strResource As String) As String

            ' Looks the key up with both extra arguments empty. Every column, title, status and
            ' error text in this form goes through this helper.
            Return CResource.GetResource(strResource, "", "")

        End Function


        ''' <summary>
        ''' Builds the list rows from the controls' current values. myListIndex restarts at zero so
        ''' each control's Tag matches the position of its row, and the groups are always added in
        ''' the order basic, original, other. Existing rows are not cleared, so this runs once per
        ''' load, from ObjectToGUI.
        ''' </summary>
        Private Sub InitForm()
            '-----------------------------------------------------------------
            '   Form初期化
            '-----------------------------------------------------------------
            myListIndex = 0
            ' Example for the Scan send group: resolution 0, file format 1, duplex 2, original
            ' image 3, auto color 4, background density 5, size 6; then orientation 7, binding 8,
            ' special 9, thick 10, book copy 11; then divided reading 12 and erase 13.
            DispBasicSetting()
            DispOriginalSetting()
            DispOtherSetting()

        End Sub

        ''' <summary>
        ''' 基本タブに表示する ListViewItem を作成します
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub DispBasicSetting()

            Dim strTitle As String

            ' Every row of this group gets the same title in the subject column.
            strTitle = GetResource("ColumnTitleName_Basic")

            ' Resolution, file format, duplex and original image are added for every send group
            ' and model, so they always take row indexes 0 to 3.
            CreateViewSubItem(strTitle, GetResource("ColumnName_Resolution"), CConst.TypeProgramKey.ctlResolution)

            CreateViewSubItem(strTitle, GetResource("ColumnName_FileFormat"), CConst.TypeProgramKey.ctlFileFormat)

            CreateViewSubItem(strTitle, GetResource("ColumnName_Duplex"), CConst.TypeProgramKey.ctlDuplexMode)

            CreateViewSubItem(strTitle, GetResource("ColumnName_OriginalImage"), CConst.TypeProgramKey.ctlOriginalImage)

            ' The color row is added for the Scan send group, or for the Color model with
            ' any other send group. Either way it is added once.
            If myEditProgramKey.WhatIsMySendGroup = Device.Common.CEnumDefine.SendGroupType.Scan = True Then

                CreateViewSubItem(strTitle, GetResource("ColumnName_AutoColor"), CConst.TypeProgramKey.ctlAutoColor)

            ElseIf myEditProgramKey.WhatIsMyTargetModel = Device.Common.CEnumDefine.TargetModelType.Color = True Then

                CreateViewSubItem(strTitle, GetResource("ColumnName_AutoColor"), CConst.TypeProgramKey.ctlAutoColor)

            End If

            ' The density row is added only for the Fax send group with the Monochrome model.
            If myEditProgramKey.WhatIsMySendGroup = Device.Common.CEnumDefine.SendGroupType.Fax = True Then

                ' Example: a Fax key for a Monochrome model gets density at index 4 and no auto
                ' color row, while a Fax key for a Color model gets auto color at index 4 and no
                ' density row. Both then continue with background density at 5 and size at 6.
                If myEditProgramKey.WhatIsMyTargetModel = Device.Common.CEnumDefine.TargetModelType.Monochrome = True Then
                    CreateViewSubItem(strTitle, GetResource("ColumnName_Density"), CConst.TypeProgramKey.ctlDensity)
                End If

            End If

            ' Background density and size close the basic group for every send group and model.
            CreateViewSubItem(strTitle, GetResource("ColumnName_BackDensity"), CConst.TypeProgramKey.ctlBackDensity)

            CreateViewSubItem(strTitle, GetResource("ColumnName_Size"), CConst.TypeProgramKey.ctlSize)

        End Sub

        ''' <summary>
        ''' 原稿設定タブに表示する ListViewItem を作成します
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub DispOriginalSetting()

            Dim strTitle As String

            strTitle = GetResource("ColumnTitleName_Original")

            ' The orientation, thick original and book copy rows exist only for the Scan send
            ' group. Binding direction and special original are always listed.
            If myEditProgramKey.WhatIsMySendGroup = Device.Common.CEnumDefine.SendGroupType.Scan = True Then

                CreateViewSubItem(strTitle, GetResource("ColumnName_Direction"), CConst.TypeProgramKey.ctlOrientation)

            End If

            CreateViewSubItem(strTitle, GetResource("ColumnName_BindDirection"), CConst.TypeProgramKey.ctlBindDirection)

            CreateViewSubItem(strTitle, GetResource("ColumnName_Supecial"), CConst.TypeProgramKey.ctlSpecial)

            ' For Scan the original group has five rows (orientation, binding, special, thick,
            ' book copy); for any other send group it has only binding and special.
            If myEditProgramKey.WhatIsMySendGroup = Device.Common.CEnumDefine.SendGroupType.Scan Then

                CreateViewSubItem(strTitle, GetResource("ColumnName_ADF"), CConst.TypeProgramKey.ctlThick)

                CreateViewSubItem(strTitle, GetResource("ColumnName_BookCopy"), CConst.TypeProgramKey.ctlBookCopy)

            End If

        End Sub

        ''' <summary>
        ''' その他タブに表示する ListViewItem を作成します
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub DispOtherSetting()

            Dim strTitle As String

            strTitle = GetResource("ColumnTitleName_Other")

            ' The other group is always these two rows, so erase is always the last row of the
            ' list.
            CreateViewSubItem(strTitle, GetResource("ColumnName_DividedReading"), CConst.TypeProgramKey.ctlDividedReading)

            CreateViewSubItem(strTitle, GetResource("ColumnName_Erase"), CConst.TypeProgramKey.ctlErase)

        End Sub

        ''' <summary>
        ''' ListViewにデータを設定する
        ''' </summary>
        ''' <param name="strTitle">タグ</param>
        ''' <param name="strName">項目名</param>
        ''' <param name="enmType">デバイスタイプ</param>
        ''' <remarks></remarks>
        Private Sub CreateViewSubItem(ByVal strTitle As String, ByVal strName As String, ByVal enmType As CConst.TypeProgramKey)

            Dim strEditMode As String
            Dim strResult As String
            Dim strDefaultValue As String
            Dim strCurrentValue As String

            ' GetDisplayData reads the control's comparison value and GetDefaultData builds the
            ' same kind of string from the original key. Whether the two differ decides the status
            ' text.
            strCurrentValue = GetDisplayData(enmType)
            strDefaultValue = GetDefaultData(enmType)
            ' The readable text goes into the value column; the comparison strings themselves are
            ' never shown.
            strResult = GetDisplayValue(enmType)

            ' Example: if the resolution control's value equals the original key's resolution type
            ' as text, the status is empty; any difference gives the EditMode_Update resource
            ' text.
            strEditMode = GetEditMode(strCurrentValue, strDefaultValue)

            ' Items.Add with the status text creates column 0, and the With block works on the
            ' item it returns.
            With lstSetting.Items.Add(strEditMode)

                With .SubItems
                    .Add(strTitle)
                    .Add(strName)
                    .Add(strResult)
                    ' The result column starts empty; only validation in btnOK_Click fills it.
                    .Add("")
                End With

                ' Storing the setting type on the row lets lstSetting_SelectedIndexChanged pick
                ' the control to show.
                .Tag = enmType

            End With

            ' This is the reverse link: the control stores its row index as text, and the
            ' DataChanged handlers, SetErrorMessageControl and SetFocusErrorControl turn it back
            ' into a row number. GetControl returns Nothing for a type without a case, and the Tag
            ' assignment would then fail, so every type passed here needs a case there.
            With GetControl(enmType)

                .Tag = myListIndex.ToString

                ' Incremented only after the row is added, so index and row position stay equal as
                ' long as rows are added only through this method.
                myListIndex = myListIndex + 1

            End With

        End Sub

        ''' <summary>
        ''' ObjectからGUIへのマッピング
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ObjectToGUI()

            ' Fills the combo lists before any SetData call. Several lists are built from the edit
            ' key's send group and model, and SetData then selects values in them.
            InitCombo()

            Dim enmSendGroupType As Device.Common.CEnumDefine.SendGroupType

            With myEditProgramKey

                ' Read once and passed to the file format and binding controls, which take the
                ' send group in addition to their own fields.
                enmSendGroupType = .WhatIsMySendGroup

                '-------------------------------------------------------------
                '   scan basic/orginal setting list
                '-------------------------------------------------------------
                With .ScanConfiguration

                    ' Each control receives the edit key's current values, not the original's. The
                    ' original key is only used afterwards, for the change markers.
                    ctlResolution.SetData(.Resolution.Type)

                    ctlFileFormat.SetData(.FileFormat, .OutputPageMode, enmSendGroupType)

                    ctlDuplexMode.SetData(.IsDuplexMode, .IsCoverAndDuplex)

                    ctlOriginalImage.SetData(.OriginalImage.Type)

                    ' The size control gets the device information and the whole edit key in
                    ' addition to the size object.
                    ctlSize.SetData(.OriginalSize, myDeviceInfo, myEditProgramKey)

                End With

                '-------------------------------------------------------------
                '   send operation referece list
                '-------------------------------------------------------------
                With .JobCommonConfiguration
                    With .ColorInfo
                        ' Color and image-adjust values live in JobCommonConfiguration rather than
                        ' ScanConfiguration, but they are listed in the basic group.
                        ctlAutoColor.SetData(.IsAutoInfo, .Mode)
                    End With

                    With .ImageAdjust
                        ' Density is loaded for every key even when no density row is listed;
                        ' GUIToObject reads it back from the control all the same.
                        ctlDensity.SetData(.Density)
                        ctlBackDensity.SetData(.IsAutoExpo, .BackGroundDensity)
                    End With
                End With

                With .ScanConfiguration

                    ctlOrientation.SetData(.OriginalOrientation.Direction)

                    ' Full-range image is loaded here and read back in GUIToObject, although none
                    ' of the Disp methods creates a row for it.
                    ctlFillImage.SetData(.IsFullRangeImage)

                    ctlBindDirection.SetData(.Bind.IsAutoInfo, .Bind.Direction, enmSendGroupType)

                    ctlSpecial.SetData_SpecialOrigin(.SpecialOriginModeType)

                    ctlThick.SetData(.IsThick)

                    ' The book copy control also takes the center erase value, so that field is
                    ' edited there. For the same reason, SetErrorMessageControl and
                    ' SetFocusErrorControl send center erase errors to the book copy row.
                    ctlBookCopy.SetData(.BookCopy.IsEnable, .BookCopy.BookCopyType, .BookCopy.Bind, .OriginalErase.Center)

                    ctlDividedReading.SetData(.IsDividedReading)

                    ' The erase control takes the whole OriginalErase object rather than single
                    ' fields.
                    ctlErase.SetData(.OriginalErase)

                End With

                '-------------------------------------------------------------
                '   current setting total value
                '-------------------------------------------------------------
                InitForm()

                ' The Load handler has just set IsEnableScanSetting to True, so the On button is
                ' always the checked one when the dialog opens.
                rdoEntryOn_Acs.Checked = .IsEnableScanSetting
                rdoEntryFalse_Acs.Checked = Not .IsEnableScanSetting
                ' Called directly because assigning Checked only raises CheckedChanged when the
                ' state actually changes, and the list colors and enabled state must match in
                ' either case.
                Call SetEnableSetting(.IsEnableScanSetting)

                'ADVANCE モデルはここでは設定変更不可
                Select Case myEditProgramKey.WhatIsMyTargetModel
                    ' For the Color model the enabled or disabled choice cannot be changed in
                    ' this dialog until OK is pressed.
                    Case Device.Common.CEnumDefine.TargetModelType.Color
                        rdoEntryOn_Acs.Enabled = False
                        rdoEntryFalse_Acs.Enabled = False
                End Select

                ' Handlers are attached last, so that any DataChanged raised by the SetData calls
                ' above cannot reach DataChengedProcess before the rows exist and the control Tags
                ' hold row indexes.
                AddHandlerProcess()

            End With

        End Sub

        ''' <summary>
        ''' 任意のObjectのスキャン情報を初期化する
        ''' </summary>
        ''' <param name="objEditProgramKey">編集を行うオブジェクト型情報</param>
        ''' <remarks></remarks>
        Private Sub InitObject(ByVal objEditProgramKey As Device.Address.CProgramKey)

            ' Copies selected fields of myOriginalProgramKey into the given key; any field not
            ' copied keeps the value the key already had. GUIToObject calls it when the disable
            ' button is checked, in place of reading the controls.
            With objEditProgramKey

                With .JobCommonConfiguration
                    With .ColorInfo
                        ' Color and image-adjust values are reset for every send group. The scan
                        ' fields below are reset only for Scan and Fax, and resolution
                        ' only for Fax.
                        .IsAutoInfo = myOriginalProgramKey.JobCommonConfiguration.ColorInfo.IsAutoInfo
                        .Mode = myOriginalProgramKey.JobCommonConfiguration.ColorInfo.Mode
                    End With

                    With .ImageAdjust
                        .Density = myOriginalProgramKey.JobCommonConfiguration.ImageAdjust.Density
                        .IsAutoExpo = myOriginalProgramKey.JobCommonConfiguration.ImageAdjust.IsAutoExpo
                        .BackGroundDensity = myOriginalProgramKey.JobCommonConfiguration.ImageAdjust.BackGroundDensity
                    End With
                End With

                Select Case .WhatIsMySendGroup
                    Case DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Scan
                        .ScanConfiguration.FileFormat = myOriginalProgramKey.ScanConfiguration.FileFormat
                        .ScanConfiguration.OriginalImage.Type = myOriginalProgramKey.ScanConfiguration.OriginalImage.Type
                        ' Only Dimension X and Y are copied. The other size fields, such as the
                        ' auto flag, size code and feed direction, are left as they were.
                        .ScanConfiguration.OriginalSize.Dimension.X = myOriginalProgramKey.ScanConfiguration.OriginalSize.Dimension.X
                        .ScanConfiguration.OriginalSize.Dimension.Y = myOriginalProgramKey.ScanConfiguration.OriginalSize.Dimension.Y
                    Case DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Fax
                        .ScanConfiguration.Resolution.Type = myOriginalProgramKey.ScanConfiguration.Resolution.Type
                        ' Both branches copy FileFormat in the same way, so a Fax key gets the
                        ' original file format back for any model.
                        Select Case .WhatIsMyTargetModel
                            Case DataObjectV23.Device.Common.CEnumDefine.TargetModelType.Color
                                .ScanConfiguration.FileFormat = myOriginalProgramKey.ScanConfiguration.FileFormat
                            Case Else
                                .ScanConfiguration.FileFormat = myOriginalProgramKey.ScanConfiguration.FileFormat
                        End Select
                        .ScanConfiguration.OriginalImage.Type = myOriginalProgramKey.ScanConfiguration.OriginalImage.Type
                        .ScanConfiguration.OriginalSize.Dimension.X = myOriginalProgramKey.ScanConfiguration.OriginalSize.Dimension.X
                        .ScanConfiguration.OriginalSize.Dimension.Y = myOriginalProgramKey.ScanConfiguration.OriginalSize.Dimension.Y
                End Select

                ' Frame erase is restored for every send group, outside the Select.
                .ScanConfiguration.OriginalErase.FrameErase = myOriginalProgramKey.ScanConfiguration.OriginalErase.FrameErase

            End With

        End Sub

        ''' <summary>
        ''' GUIからObjectへのマッピング
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub GUIToObject(ByVal objEditProgramKey As Device.Address.CProgramKey)

            'ADVANCE は設定変更する
            Select Case myEditProgramKey.WhatIsMyTargetModel
                ' For the Color model the radio buttons were disabled in ObjectToGUI. Enabling
                ' them here leaves them usable if a check in btnOK_Click fails and the dialog
                ' stays open.
                Case Device.Common.CEnumDefine.TargetModelType.Color
                    rdoEntryOn_Acs.Enabled = True
                    rdoEntryFalse_Acs.Enabled = True
            End Select

            ' Writes into the object passed in. btnOK_Click passes myEditProgramKey, so the edit
            ' key is updated before validation and keeps these values even when the checks then
            ' fail and the dialog stays open.
            With objEditProgramKey

                '画面入力項目の判断方法
                '・登録ツール最上部の設定入力項目有効ラジオボタンの無効(⊃Formのチェックの場合
                If rdoEntryFalse_Acs.Checked = True Then

                    'チェックがあった場合は、画面に表示されている初期値は無視してオブジェクトに初期値を設定
                    .IsEnableScanSetting = False

                    ' Only the fields InitObject covers are reset from the original key; nothing
                    ' is read from the controls on this path.
                    InitObject(objEditProgramKey)          '初期値設定

                    ' Returning here also skips the frame-erase check at the end of this method.
                    Exit Sub
                End If

                ' Reached only when the disable button is not checked; the flag stores the On
                ' button's state.
                .IsEnableScanSetting = rdoEntryOn_Acs.Checked

                '-------------------------------------------------------------
                '   scan basic/orginal setting list
                '-------------------------------------------------------------
                With .ScanConfiguration

                    ' Each GetData mirrors the matching SetData in ObjectToGUI and takes the same
                    ' destination fields as arguments, in the same order.
                    ctlResolution.GetData(.Resolution.Type)

                    ' Unlike SetData, the file format read-back does not take the send group.
                    ctlFileFormat.GetData(.FileFormat, .OutputPageMode)

                    ctlDuplexMode.GetData(.IsDuplexMode, .IsCoverAndDuplex)

                    ctlOriginalImage.GetData(.OriginalImage.Type)

                    ctlSize.GetData(.OriginalSize)

                End With

                '-------------------------------------------------------------
                '   send operation referece list
                '-------------------------------------------------------------
                With .JobCommonConfiguration

                    With .ColorInfo
                        ctlAutoColor.GetData(.IsAutoInfo, .Mode)
                    End With

                    With .ImageAdjust
                        ctlDensity.GetData(.Density)
                        ctlBackDensity.GetData(.IsAutoExpo, .BackGroundDensity)
                    End With

                End With

                '-------------------------------------------------------------
                '   scan basic/orginal setting list
                '-------------------------------------------------------------
                With .ScanConfiguration

                    ctlOrientation.GetData(.OriginalOrientation.Direction)

                    ctlFillImage.GetData(.IsFullRangeImage)

                    ' Binding read-back also returns Bind.IsEnable, a field its SetData call did
                    ' not take.
                    ctlBindDirection.GetData(.Bind.IsAutoInfo, .Bind.Direction, .Bind.IsEnable)

                    ctlSpecial.GetData(.SpecialOriginModeType)

                    ctlThick.GetData(.IsThick)

                    ctlBookCopy.GetData(.BookCopy.IsEnable, .BookCopy.BookCopyType, .BookCopy.Bind, .OriginalErase.Center)

                    ctlDividedReading.GetData(.IsDividedReading)

                    ctlErase.GetData(.OriginalErase)

                End With

                With .ScanConfiguration.OriginalErase
                    ' Example: if top, bottom, left, right and center are all 0, frame erase is
                    ' switched off whatever the erase control returned; any non-zero value leaves
                    ' IsFrameErase as read. And does not short-circuit, so all five values are
                    ' read every time.
                    If .BottomValue = 0 And .CenterValue = 0 And .LeftValue = 0 And .RightValue = 0 And .TopValue = 0 Then
                        .IsFrameErase = False
                    End If
                End With

            End With

        End Sub

        ''' <summary>
        ''' Enabledの制御をする
        ''' </summary>
        ''' <param name="blnEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnableSetting(ByVal blnEnabled As Boolean)

            With lstSetting

                ' The enabled look uses window colors with grid lines; the disabled look uses
                ' control colors, dark gray text and no grid lines.
                If blnEnabled = True Then

                    .BackColor = System.Drawing.SystemColors.Window
                    .ForeColor = System.Drawing.SystemColors.WindowText
                    .GridLines = True

                    '一つ以上項目がある場合は、開いたときにフォーカスを設定したい
                    If .Items.Count > 0 Then
                        'FOCUSがない時のみ
                        If .SelectedItems.Count = 0 Then

                            .Items(0).Selected = True

                        End If
                    End If
                Else

                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlDark
                    .GridLines = False

                    If .SelectedItems.Count > 0 Then
                        '一つ以上行が選択されていたら最初に選択されている行で選択を外す
                        '.SelectedIems(0)で項目を指定しないと正しく動作しない

                        .SelectedItems(0).Selected = False

                    Else
                        '一つ以上項目があった場合、無選択状態を作っておく
                        .Items(0).Selected = True

                    End If
                End If

            End With

            ' Disabling the list and the panel blocks both row selection and editing in the shown
            ' control while the disable button is checked.
            lblTitle.Enabled = blnEnabled
            lstSetting.Enabled = blnEnabled
            pnlSetting.Enabled = blnEnabled

        End Sub

        ''' <summary>
        ''' ユーザーデータ取得
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDisplayData(ByVal enmType As CConst.TypeProgramKey) As String

            ' This empty default is the result for a type with no case below. The cases return the
            ' control's comparison value, not its display text.
            GetDisplayData = ""

            '-------------------------------------------------------------
            '   GUI表示内容を初期値比較用に作成します
            '-------------------------------------------------------------
            Select Case enmType

                Case CConst.TypeProgramKey.ctlResolution
                    Return ctlResolution.GetValue()

                Case CConst.TypeProgramKey.ctlFileFormat
                    Return ctlFileFormat.GetValue()

                Case CConst.TypeProgramKey.ctlDuplexMode
                    Return ctlDuplexMode.GetValue()

                Case CConst.TypeProgramKey.ctlOriginalImage
                    Return ctlOriginalImage.GetValue()

                Case CConst.TypeProgramKey.ctlAutoColor
                    Return ctlAutoColor.GetValue()

                Case CConst.TypeProgramKey.ctlDensity
                    Return ctlDensity.GetValue()

                Case CConst.TypeProgramKey.ctlBackDensity
                    Return ctlBackDensity.GetValue()

                ' Brightness has a case here, as do page copy, zoom, negative/positive reverse,
                ' no-image-area erase and stamp, even though the Disp methods never create rows
                ' for them.
                Case CConst.TypeProgramKey.ctlBrightness
                    Return ctlBrightness.GetValue()

                Case CConst.TypeProgramKey.ctlSize
                    Return ctlSize.GetValue()

                Case CConst.TypeProgramKey.ctlOrientation
                    Return ctlOrientation.GetValue()

                Case CConst.TypeProgramKey.ctlFillImage
                    Return ctlFillImage.GetValue()

                Case CConst.TypeProgramKey.ctlBindDirection
                    Return ctlBindDirection.GetValue()

                Case CConst.TypeProgramKey.ctlSpecial
                    Return ctlSpecial.GetValue()

                Case CConst.TypeProgramKey.ctlThick
                    Return ctlThick.GetValue()

                Case CConst.TypeProgramKey.ctlBookCopy
                    Return ctlBookCopy.GetValue()

                Case CConst.TypeProgramKey.ctlPageCopy
                    Return ctlPageCopy.GetValue()

                Case CConst.TypeProgramKey.ctlZoom
                    Return ctlZoom.GetValue()

                Case CConst.TypeProgramKey.ctlDividedReading
                    Return ctlDividedReading.GetValue()

                Case CConst.TypeProgramKey.ctlNegPosReverse
                    Return ctlNegPosReverse.GetValue()

                Case CConst.TypeProgramKey.ctlNoImageAreaErase
                    Return ctlNoImageAreaErase.GetValue()

                Case CConst.TypeProgramKey.ctlErase
                    Return ctlErase.GetValue()

                Case CConst.TypeProgramKey.ctlStamp
                    Return ctlStamp.GetValue()

            End Select

        End Function

        ''' <summary>
        ''' デフォルトデータを取得する
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetDefaultData(ByVal enmType As CConst.TypeProgramKey) As String

            ' Empty for types without a case. For the others, the original key's value comes
            ' either straight from a property, converted to String on return, or from the
            ' control's CreateValueList, which builds from the original's fields the string that
            ' GetEditMode compares with that control's GetValue.
            GetDefaultData = ""

            With myOriginalProgramKey

                Select Case enmType

                    Case CConst.TypeProgramKey.ctlResolution
                        ' Values that are not strings are converted implicitly to String by the
                        ' function's return type.
                        Return .ScanConfiguration.Resolution.Type

                    Case CConst.TypeProgramKey.ctlFileFormat
                        Return ctlFileFormat.CreateValueList(.ScanConfiguration.FileFormat, .ScanConfiguration.OutputPageMode)

                    Case CConst.TypeProgramKey.ctlDuplexMode
                        Return ctlDuplexMode.CreateValueList(.ScanConfiguration.IsDuplexMode, .ScanConfiguration.IsCoverAndDuplex)

                    Case CConst.TypeProgramKey.ctlOriginalImage
                        Return .ScanConfiguration.OriginalImage.Type

                    Case CConst.TypeProgramKey.ctlAutoColor
                        Return ctlAutoColor.CreateValueList(.JobCommonConfiguration.ColorInfo.IsAutoInfo, .JobCommonConfiguration.ColorInfo.Mode)

                    Case CConst.TypeProgramKey.ctlDensity
                        Return .JobCommonConfiguration.ImageAdjust.Density

                    Case CConst.TypeProgramKey.ctlBackDensity
                        Return ctlBackDensity.CreateValueList(.JobCommonConfiguration.ImageAdjust.IsAutoExpo, .JobCommonConfiguration.ImageAdjust.BackGroundDensity)

                    Case CConst.TypeProgramKey.ctlBrightness
                        Return .JobCommonConfiguration.ImageAdjust.Brightness

                    Case CConst.TypeProgramKey.ctlSize
                        ' Size combines five fields: the auto flag, size code, feed direction and
                        ' the X and Y dimensions.
                        Return ctlSize.CreateValueList(.ScanConfiguration.OriginalSize.IsAutoInfo, .ScanConfiguration.OriginalSize.SizeCode, .ScanConfiguration.OriginalSize.FeedDirection, .ScanConfiguration.OriginalSize.Dimension.X, .ScanConfiguration.OriginalSize.Dimension.Y)

                    Case CConst.TypeProgramKey.ctlOrientation
                        Return .ScanConfiguration.OriginalOrientation.Direction

                    Case CConst.TypeProgramKey.ctlFillImage
                        Return CStr(.ScanConfiguration.IsFullRangeImage)

                    Case CConst.TypeProgramKey.ctlBindDirection
                        Return ctlBindDirection.CreateValueList(.ScanConfiguration.Bind.IsAutoInfo, .ScanConfiguration.Bind.Direction)

                    Case CConst.TypeProgramKey.ctlSpecial
                        Return .ScanConfiguration.SpecialOriginModeType

                    Case CConst.TypeProgramKey.ctlThick
                        Return CStr(.ScanConfiguration.IsThick)

                    Case CConst.TypeProgramKey.ctlBookCopy
                        ' Book copy includes OriginalErase.Center, matching what
                        ' ctlBookCopy.SetData receives in ObjectToGUI.
                        Return ctlBookCopy.CreateValueList(.ScanConfiguration.BookCopy.IsEnable, .ScanConfiguration.BookCopy.BookCopyType, .ScanConfiguration.BookCopy.Bind, .ScanConfiguration.OriginalErase.Center)

                    Case CConst.TypeProgramKey.ctlPageCopy
                        ' Page copy uses the same book copy fields, without the center value.
                        Return ctlPageCopy.CreateValueList(.ScanConfiguration.BookCopy.IsEnable, .ScanConfiguration.BookCopy.BookCopyType, .ScanConfiguration.BookCopy.Bind)

                    Case CConst.TypeProgramKey.ctlZoom
                        Return ctlZoom.CreateValueList(.ScanConfiguration.Zoom.IsAutoInfo, .ScanConfiguration.Zoom.XYZoom.X, .ScanConfiguration.Zoom.XYZoom.Y)

                    Case CConst.TypeProgramKey.ctlDividedReading
                        Return CStr(.ScanConfiguration.IsDividedReading)

                    Case CConst.TypeProgramKey.ctlNegPosReverse
                        Return CStr(.ScanConfiguration.IsNegPosReverse)

                    Case CConst.TypeProgramKey.ctlNoImageAreaErase
                        Return CStr(.ScanConfiguration.IsNoImageAreaErase)

                    Case CConst.TypeProgramKey.ctlErase
                        ' The erase default combines the frame erase flag with the top, bottom,
                        ' left, right and center values.
                        Return ctlErase.CreateValueList(.ScanConfiguration.OriginalErase.IsFrameErase, .ScanConfiguration.OriginalErase.Top, .ScanConfiguration.OriginalErase.Bottom, .ScanConfiguration.OriginalErase.Left, .ScanConfiguration.OriginalErase.Right, .ScanConfiguration.OriginalErase.Center)

                    Case CConst.TypeProgramKey.ctlStamp
                        Return CStr(.ScanConfiguration.IsDoneStamp)
                End Select

            End With

        End Function

        ''' <summary>
        ''' GUI表示内容を取得します
        ''' </summary>
        ''' <param name="enmType">取得対象コントロール</param>
        ''' <returns>GUI表示内容文字列</returns>
        ''' <remarks></remarks>
        Public Function GetDisplayValue(ByVal enmType As CConst.TypeProgramKey) As String

            ' Gives the readable text for the value column. The ON, OFF, AUTO and no-setting
            ' wording comes from the parameter info.
            GetDisplayValue = ""

            Select Case enmType

                Case CConst.TypeProgramKey.ctlResolution
                    Return ctlResolution.GetText()

                Case CConst.TypeProgramKey.ctlFileFormat
                    Return ctlFileFormat.GetText()

                Case CConst.TypeProgramKey.ctlDuplexMode
                    Return ctlDuplexMode.GetText()

                Case CConst.TypeProgramKey.ctlOriginalImage
                    Return ctlOriginalImage.GetText()

                Case CConst.TypeProgramKey.ctlAutoColor
                    Return ctlAutoColor.GetText(myParameterInfo.MsgFuncAUTO)

                Case CConst.TypeProgramKey.ctlDensity
                    Return ctlDensity.GetText()

                Case CConst.TypeProgramKey.ctlBackDensity
                    Return ctlBackDensity.GetText(myParameterInfo.MsgFuncAUTO)

                Case CConst.TypeProgramKey.ctlBrightness
                    Return ctlBrightness.GetText()

                Case CConst.TypeProgramKey.ctlSize
                    Return ctlSize.GetText()

                Case CConst.TypeProgramKey.ctlOrientation
                    Return ctlOrientation.GetText()

                Case CConst.TypeProgramKey.ctlFillImage
                    Return ctlFillImage.GetText(myParameterInfo.MsgFuncON, myParameterInfo.MsgFuncOFF)

                Case CConst.TypeProgramKey.ctlBindDirection
                    Return ctlBindDirection.GetText(myParameterInfo.MsgFuncAUTO)

                Case CConst.TypeProgramKey.ctlSpecial
                    Return ctlSpecial.GetText()

                Case CConst.TypeProgramKey.ctlThick
                    Return ctlThick.GetText(myParameterInfo.MsgFuncON, myParameterInfo.MsgFuncOFF)

                Case CConst.TypeProgramKey.ctlBookCopy
                    ' Book copy and erase pass the no-setting text for both of their text
                    ' arguments.
                    Return ctlBookCopy.GetText(myParameterInfo.MsgFuncNoSetting, myParameterInfo.MsgFuncNoSetting)

                Case CConst.TypeProgramKey.ctlPageCopy
                    Return ctlPageCopy.GetText(myParameterInfo.MsgFuncNoSetting)

                Case CConst.TypeProgramKey.ctlZoom
                    Return ctlZoom.GetText(myParameterInfo.MsgFuncAUTO)

                Case CConst.TypeProgramKey.ctlDividedReading
                    Return ctlDividedReading.GetText(myParameterInfo.MsgFuncON, myParameterInfo.MsgFuncOFF)

                Case CConst.TypeProgramKey.ctlNegPosReverse
                    Return ctlNegPosReverse.GetText(myParameterInfo.MsgFuncON, myParameterInfo.MsgFuncOFF)

                Case CConst.TypeProgramKey.ctlNoImageAreaErase
                    Return ctlNoImageAreaErase.GetText(myParameterInfo.MsgFuncON, myParameterInfo.MsgFuncOFF)

                Case CConst.TypeProgramKey.ctlErase
                    Return ctlErase.GetText(myParameterInfo.MsgFuncNoSetting, myParameterInfo.MsgFuncNoSetting)

                Case CConst.TypeProgramKey.ctlStamp
                    Return ctlStamp.GetText(myParameterInfo.MsgFuncON, myParameterInfo.MsgFuncOFF)

            End Select

        End Function

        ''' <summary>
        ''' 対応コントロールのポインタを取得します
        ''' </summary>
        ''' <param name="enmType">取得対象コントロール</param>
        ''' <returns>コントロールのポインタ</returns>
        ''' <remarks></remarks>
        Public Function GetControl(ByVal enmType As CConst.TypeProgramKey) As System.Windows.Forms.Control

            ' Maps each setting type to its control. The 22 cases are the same types that
            ' GetDisplayData and GetDisplayValue handle.
            Select Case enmType

                Case CConst.TypeProgramKey.ctlResolution
                    Return ctlResolution

                Case CConst.TypeProgramKey.ctlFileFormat
                    Return ctlFileFormat

                Case CConst.TypeProgramKey.ctlDuplexMode
                    Return ctlDuplexMode

                Case CConst.TypeProgramKey.ctlOriginalImage
                    Return ctlOriginalImage

                Case CConst.TypeProgramKey.ctlAutoColor
                    Return ctlAutoColor

                Case CConst.TypeProgramKey.ctlDensity
                    Return ctlDensity

                Case CConst.TypeProgramKey.ctlBackDensity
                    Return ctlBackDensity

                Case CConst.TypeProgramKey.ctlBrightness
                    Return ctlBrightness

                Case CConst.TypeProgramKey.ctlSize
                    Return ctlSize

                Case CConst.TypeProgramKey.ctlOrientation
                    Return ctlOrientation

                Case CConst.TypeProgramKey.ctlFillImage
                    Return ctlFillImage

                Case CConst.TypeProgramKey.ctlBindDirection
                    Return ctlBindDirection

                Case CConst.TypeProgramKey.ctlSpecial
                    Return ctlSpecial

                Case CConst.TypeProgramKey.ctlThick
                    Return ctlThick

                Case CConst.TypeProgramKey.ctlBookCopy
                    Return ctlBookCopy

                Case CConst.TypeProgramKey.ctlPageCopy
                    Return ctlPageCopy

                Case CConst.TypeProgramKey.ctlZoom
                    Return ctlZoom

                Case CConst.TypeProgramKey.ctlDividedReading
                    Return ctlDividedReading

                Case CConst.TypeProgramKey.ctlNegPosReverse
                    Return ctlNegPosReverse

                Case CConst.TypeProgramKey.ctlNoImageAreaErase
                    Return ctlNoImageAreaErase

                Case CConst.TypeProgramKey.ctlErase
                    Return ctlErase

                Case CConst.TypeProgramKey.ctlStamp
                    Return ctlStamp

            End Select

            ' Reached only for types without a case. CreateViewSubItem uses the result without a
            ' check, so only types listed above may be passed to it.
            Return Nothing

        End Function

        ''' <summary>
        ''' Editモードを判定する
        ''' </summary>
        ''' <param name="strValue"></param>
        ''' <param name="strDefaultValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetEditMode(ByVal strValue As String, ByVal strDefaultValue As String) As String

            ' Any exception in the comparison is caught and treated as unchanged, which gives an
            ' empty status.
            Try
                ' Example: current "True" against default "False" gives the EditMode_Update text;
                ' equal strings give an empty status.
                If strValue <> strDefaultValue Then
                    Return GetResource("EditMode_Update")
                End If

                Return ""

            Catch ex As Exception

            End Try

            Return ""

        End Function

#End Region

#Region "チェック処理"

        ''' <summary>
        ''' OKボタンを押した際の動作
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
            Dim intCount As Integer
            Dim strMsgFollow As String = ""
            Dim blnError As Boolean = False
            Dim strErrorMessage As String = ""

            '---------------------------------------------------------------------
            'パラメータを確定
            '---------------------------------------------------------------------
            GUIToObject(myEditProgramKey)

            '---------------------------------------------------------------------
            'リストのエラー表示をすべて消す
            '---------------------------------------------------------------------
            With lstSetting
                ' Clears every row's result column, so messages from an earlier press do not mix
                ' with new ones.
                For intCount = 0 To .Items.Count - 1
                    .Items(intCount).SubItems(COLUMN_RESULT).Text = ""
                Next intCount

                ' The combination list is hidden and emptied before the checks, so it only shows
                ' again if this press's check fails.
                Call VisibleCombinationErrorList(False)
                txtCombiErrorList.Text = ""

            End With

            '---------------------------------------------------------------------
            '   個々のコントロールについたバリデーター通過の検証
            '---------------------------------------------------------------------
            If Utility.CProgramKey.Validator(myEditProgramKey, strMsgFollow, "", False) = False Then
                ' Both checks run even when the first one fails, so row errors and combination
                ' errors can be shown together.
                blnError = True
                ' Marks every failing row first, then selects and focuses the control of the first
                ' error.
                Call SetErrorMessageControl()
                ' Uses the first entry of the validator's error list, so it needs at least one
                ' entry whenever Validator returns False.
                Call SetFocusErrorControl()
            End If

            '-------------------------------------------------------------
            '   Disable Combination Check
            '-------------------------------------------------------------
            If chkDisableCombination(myEditProgramKey, strErrorMessage) = False Then
                blnError = True
                ' Shows the joined combination messages, one per line.
                txtCombiErrorList.Text = strErrorMessage
                Call VisibleCombinationErrorList(True)
            End If

            '-------------------------------------------------------------
            '   エラーがあった場合は展開
            '-------------------------------------------------------------
            '   エラー表示あり
            '-------------------------------------------------------------
            If blnError = True Then
                '入力データエラーがあります
                myMessageBox.ShowErrorMsgBackDetail("Error_ErrorDataExist", "")
                ' DialogResult is left unset, so the dialog stays open for corrections.
                Exit Sub
            End If

            ' Setting DialogResult on a modal form closes it, and the caller then reads
            ' EditProgramKey.
            DialogResult = System.Windows.Forms.DialogResult.OK

        End Sub

        ''' <summary>
        ''' Disable Combination Check
        ''' </summary>
        ''' <param name="objEditProgramKey">Object ProgramKey</param>
        ''' <param name="strErrorMessage">エラーメッセージ</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Private Function chkDisableCombination(ByVal objEditProgramKey As Device.Address.CProgramKey, ByRef strErrorMessage As String) As Boolean

            Dim intLoop As Integer
            Dim strErrorList As String()

            ' Create Disable Combination List
            Dim objDisableDefines As New DisableCombination.CDisableDefines(myParameterInfo.DataFolderPath)
            Dim objDisableDefine As DisableCombination.CDisableDefine
            ' The rule set is chosen by the key's send group within the ProgramKey category.
            objDisableDefine = DisableCombination.CDisableDefines.CreateDisableDefine("", "ProgramKey", objEditProgramKey.SendConfiguration.SendGroup)

            ' Check Disable Combination
            Dim objDisableCombinations As System.Collections.ArrayList
            ' Returns the items that match a disabled combination for this key; each one becomes a
            ' message below.
            objDisableCombinations = objDisableDefine.CheckCombination(objEditProgramKey)

            ' With no hits Count is 0, so ReDim with -1 gives an empty array and both loops are
            ' skipped.
            ReDim strErrorList(objDisableCombinations.Count - 1)

            ' Get Error Message
            For intLoop = 0 To objDisableCombinations.Count - 1
                ' Message texts come from the defines object loaded from the data folder, not from
                ' the single define used for the check.
                strErrorList(intLoop) = objDisableDefines.GetErrorMessage(CType(objDisableCombinations(intLoop), DisableCombination.CDisableDefineItem))
            Next

            If strErrorList.Length > 0 Then
                For intLoop = 0 To strErrorList.Length - 1
                    ' Each message is followed by vbNewLine. Example: two hits A and B give "A",
                    ' newline, "B", newline. The text is appended to strErrorMessage, so the
                    ' caller passes an empty string.
                    strErrorMessage = strErrorMessage & strErrorList(intLoop) & vbNewLine
                Next
            End If

            'Has not Disable Combination List item
            If objDisableCombinations.Count = 0 Then
                ' Returns True only when no combination matched; the message text is built in
                ' either case.
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' キャンセルボタンを押した際の動作
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            '処理なしで画面を閉じる(キャンセル)

            DialogResult = System.Windows.Forms.DialogResult.Cancel

        End Sub

        ''' <summary>
        ''' ListView項目選択
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub lstSetting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSetting.SelectedIndexChanged

            ' SelectedIndexChanged also fires when a row is deselected and nothing is selected. In
            ' that case nothing here runs, and the control shown last stays visible.
            If lstSetting.SelectedIndices.Count > 0 Then

                ' Hides every control first, so at most one is visible after the match below.
                Call AllOff()

                ' The row's Tag holds the setting type, compared here as an Integer against the
                ' literals 1 to 22. These numbers must stay equal to the CConst.TypeProgramKey
                ' values of the controls they show.
                Select Case CInt(lstSetting.Items(lstSetting.SelectedIndices(0)).Tag)
                    Case 1 : ctlResolution.Visible = True           '解像度
                    Case 2 : ctlFileFormat.Visible = True           'ファイル形式
                    Case 3 : ctlDuplexMode.Visible = True           '両面設定
                    Case 4 : ctlOriginalImage.Visible = True        '原稿画質設定
                    Case 5 : ctlAutoColor.Visible = True            '自動カラー選択設定
                    Case 6 : ctlDensity.Visible = True              '濃度
                    Case 7 : ctlBackDensity.Visible = True          '下地
                    Case 8 : ctlBrightness.Visible = True           '明度
                    Case 9 : ctlSize.Visible = True                 '原稿設定サイズ
                    Case 10 : ctlOrientation.Visible = True         '原稿の向き
                    Case 11 : ctlFillImage.Visible = True           '全画面
                    Case 12 : ctlBindDirection.Visible = True       '綴じ方向
                    Case 13 : ctlSpecial.Visible = True             '特殊原稿
                    Case 14 : ctlThick.Visible = True               '厚紙原稿
                    Case 15 : ctlBookCopy.Visible = True            'ブック複写
                    Case 16 : ctlPageCopy.Visible = True            'ページコピー
                    Case 17 : ctlZoom.Visible = True                '原稿倍率
                    Case 18 : ctlDividedReading.Visible = True      '連続読み込み
                    Case 19 : ctlNegPosReverse.Visible = True       'ネガポジ反転
                    Case 20 : ctlNoImageAreaErase.Visible = True    '原稿外消去
                    Case 21 : ctlErase.Visible = True               '枠消し設定
                    Case 22 : ctlStamp.Visible = True               'スタンプ設定
                End Select

            End If

        End Sub

        ''' <summary>
        ''' 内容を全て非表示にする
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub AllOff()

            ' Hides all 22 setting controls, including those that have no list row.
            ctlResolution.Visible = False           '解像度
            ctlFileFormat.Visible = False           'ファイル形式
            ctlDuplexMode.Visible = False           '両面設定
            ctlOriginalImage.Visible = False        '原稿画質設定
            ctlAutoColor.Visible = False            '自動カラー選択設定
            ctlDensity.Visible = False              '濃度
            ctlBackDensity.Visible = False          '下地
            ctlBrightness.Visible = False           '明度
            ctlSize.Visible = False                 '原稿設定サイズ
            ctlOrientation.Visible = False          '原稿の向き
            ctlFillImage.Visible = False            '全画面
            ctlBindDirection.Visible = False        '綴じ方向
            ctlSpecial.Visible = False              '特殊原稿
            ctlThick.Visible = False                '厚紙原稿
            ctlBookCopy.Visible = False             'ブック複写
            ctlPageCopy.Visible = False             'ページコピー
            ctlZoom.Visible = False                 '原稿倍率
            ctlDividedReading.Visible = False       '連続読み込み
            ctlNegPosReverse.Visible = False        'ネガポジ反転
            ctlNoImageAreaErase.Visible = False     '原稿外消去
            ctlErase.Visible = False                '枠消し設定
            ctlStamp.Visible = False                'スタンプ設定

        End Sub

        Private Sub AllInitialize()

            ' With Fill docking every control covers the whole of its parent, so only visibility
            ' decides which one is seen.
            ctlResolution.Dock = DockStyle.Fill     '解像度
            ctlFileFormat.Dock = DockStyle.Fill     'ファイル形式
            ctlDuplexMode.Dock = DockStyle.Fill     '両面設定
            ctlOriginalImage.Dock = DockStyle.Fill        '原稿画質設定
            ctlAutoColor.Dock = DockStyle.Fill            '自動カラー選択設定
            ctlDensity.Dock = DockStyle.Fill              '濃度
            ctlBackDensity.Dock = DockStyle.Fill          '下地
            ctlBrightness.Dock = DockStyle.Fill           '明度
            ctlSize.Dock = DockStyle.Fill                 '原稿設定サイズ
            ctlOrientation.Dock = DockStyle.Fill          '原稿の向き
            ctlFillImage.Dock = DockStyle.Fill            '全画面
            ctlBindDirection.Dock = DockStyle.Fill        '綴じ方向
            ctlSpecial.Dock = DockStyle.Fill              '特殊原稿
            ctlThick.Dock = DockStyle.Fill                '厚紙原稿
            ctlBookCopy.Dock = DockStyle.Fill             'ブック複写
            ctlPageCopy.Dock = DockStyle.Fill             'ページコピー
            ctlZoom.Dock = DockStyle.Fill                 '原稿倍率
            ctlDividedReading.Dock = DockStyle.Fill       '連続読み込み
            ctlNegPosReverse.Dock = DockStyle.Fill        'ネガポジ反転
            ctlNoImageAreaErase.Dock = DockStyle.Fill     '原稿外消去
            ctlErase.Dock = DockStyle.Fill                '枠消し設定
            ctlStamp.Dock = DockStyle.Fill                'スタンプ設定

        End Sub

        Private Sub InitCombo()
            ' The resolution, file format, original image and auto color lists are built from the
            ' edit key; the density, background density and brightness lists take no arguments.
            Call ctlResolution.InitCombo(Utility.CProgramKey.GetResolutionItemList(myEditProgramKey))
            Call ctlFileFormat.InitCombo(Utility.CProgramKey.GetFileFormatItemList(myEditProgramKey))
            Call ctlOriginalImage.InitCombo(Utility.CProgramKey.GetOriginalImageItemList(myEditProgramKey))
            Call ctlAutoColor.InitCombo(Utility.CProgramKey.GetAutoColorItemList(myEditProgramKey))
            Call ctlDensity.InitCombo(Utility.CProgramKey.GetDensityItemList())
            Call ctlBackDensity.InitCombo(Utility.CProgramKey.GetBackDensityItemList())
            Call ctlBrightness.InitCombo(Utility.CProgramKey.GetBrightnessItemList())
        End Sub

        ''' <summary>
        ''' 有効ボタンが押されたときの動作
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub rdoEntryOn_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEntryOn_Acs.CheckedChanged
            ' Toggling raises CheckedChanged on both radio buttons, so SetEnableSetting runs twice
            ' with the same value. The two handlers agree because one passes Checked and the other
            ' passes its negation.
            Call SetEnableSetting(rdoEntryOn_Acs.Checked)
        End Sub

        ''' <summary>
        ''' 無効ボタンが押されたときの動作
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub rdoEntryFalse_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEntryFalse_Acs.CheckedChanged
            Call SetEnableSetting(Not rdoEntryFalse_Acs.Checked)
        End Sub

        ''' <summary>
        ''' データが変化した場合の処理
        ''' </summary>
        ''' <param name="intListIndex"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Private Sub DataChengedProcess(ByVal intListIndex As Integer, ByVal enmType As CConst.TypeProgramKey)

            ' Refreshes one row after its control changed: the status against the original key,
            ' the display value, and an emptied result column, since the old validation message
            ' may no longer apply.
            With lstSetting

                ' Skips the update while the list has no rows.
                If .Items.Count > 0 Then
                    ' Example: changing resolution refreshes row 0, because CreateViewSubItem
                    ' stored "0" in ctlResolution.Tag when it added the first row.
                    .Items(intListIndex).SubItems(COLUMN_STATUS).Text = GetEditMode(GetDisplayData(enmType), GetDefaultData(enmType))
                    .Items(intListIndex).SubItems(COLUMN_VALUE).Text = GetDisplayValue(enmType)
                    .Items(intListIndex).SubItems(COLUMN_RESULT).Text = ""
                End If

            End With

        End Sub

        ''' <summary>
        ''' ハードウェアイベントをセットする
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub AddHandlerProcess()

            ' AddHandler attaches a new handler on every call. ObjectToGUI calls this once per
            ' load; a second call would make each change run DataChengedProcess twice.
            AddHandler ctlResolution.DataChanged, AddressOf ctlResolution_DataChanged
            AddHandler ctlFileFormat.DataChanged, AddressOf ctlFileFormat_DataChanged
            AddHandler ctlDuplexMode.DataChanged, AddressOf ctlDuplexMode_DataChanged
            AddHandler ctlOriginalImage.DataChanged, AddressOf ctlOriginalImage_DataChanged
            AddHandler ctlAutoColor.DataChanged, AddressOf ctlAutoColor_DataChanged
            AddHandler ctlDensity.DataChanged, AddressOf ctlDensity_DataChanged
            AddHandler ctlBackDensity.DataChanged, AddressOf ctlBackDensity_DataChanged
            AddHandler ctlBrightness.DataChanged, AddressOf ctlBrightness_DataChanged
            AddHandler ctlSize.DataChanged, AddressOf ctlSize_DataChanged
            AddHandler ctlOrientation.DataChanged, AddressOf ctlOrientation_DataChanged
            AddHandler ctlFillImage.DataChanged, AddressOf ctlFillImage_DataChanged
            AddHandler ctlBindDirection.DataChanged, AddressOf ctlBindDirection_DataChanged
            AddHandler ctlSpecial.DataChanged, AddressOf ctlSpecial_DataChanged
            AddHandler ctlThick.DataChanged, AddressOf ctlThick_DataChanged
            AddHandler ctlBookCopy.DataChanged, AddressOf ctlBookCopy_DataChanged
            AddHandler ctlPageCopy.DataChanged, AddressOf ctlPageCopy_DataChanged
            AddHandler ctlZoom.DataChanged, AddressOf ctlZoom_DataChanged
            AddHandler ctlDividedReading.DataChanged, AddressOf ctlDividedReading_DataChanged
            AddHandler ctlNegPosReverse.DataChanged, AddressOf ctlNegPosReverse_DataChanged
            AddHandler ctlNoImageAreaErase.DataChanged, AddressOf ctlNoImageAreaErase_DataChanged
            AddHandler ctlErase.DataChanged, AddressOf ctlErase_DataChanged
            AddHandler ctlStamp.DataChanged, AddressOf ctlStamp_DataChanged

        End Sub

#Region "コントロール変更処理"

        ''' <summary>
        ''' 解像度の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlResolution_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Each handler reads the row index from the sender's Tag, which is the control's own
            ' Tag, and passes its fixed setting type.
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlResolution)
        End Sub

        ''' <summary>
        ''' ファイル形式の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlFileFormat_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlFileFormat)
        End Sub

        ''' <summary>
        ''' 両面設定の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlDuplexMode_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlDuplexMode)
        End Sub

        ''' <summary>
        ''' 原稿画像設定の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlOriginalImage_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlOriginalImage)
        End Sub

        ''' <summary>
        ''' 自動カラー選択設定の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlAutoColor_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlAutoColor)
        End Sub

        ''' <summary>
        ''' 濃度の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlDensity_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlDensity)
        End Sub

        ''' <summary>
        ''' 下地の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlBackDensity_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlBackDensity)
        End Sub

        ''' <summary>
        ''' 明度の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlBrightness_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlBrightness)
        End Sub

        ''' <summary>
        ''' 原稿設定サイズの更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <remarks></remarks>
        Private Sub ctlSize_DataChanged(ByVal sender As Object)
            ' This handler takes only sender, unlike most handlers here; the row index still comes
            ' from the Tag.
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlSize)
        End Sub

        ''' <summary>
        ''' 原稿の向きの更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlOrientation_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlOrientation)
        End Sub

        ''' <summary>
        ''' 全画面の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlFillImage_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlFillImage)
        End Sub

        ''' <summary>
        ''' 綴じ方向の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlBindDirection_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlBindDirection)
        End Sub

        ''' <summary>
        ''' 特殊原稿の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlSpecial_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlSpecial)
        End Sub

        ''' <summary>
        ''' 厚紙原稿の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlThick_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlThick)
        End Sub

        ''' <summary>
        ''' ブック複写の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <remarks></remarks>
        Private Sub ctlBookCopy_DataChanged(ByVal sender As Object)
            ' This row's status also reflects the center erase value, because GetDefaultData
            ' includes OriginalErase.Center for book copy.
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlBookCopy)
        End Sub

        ''' <summary>
        ''' ページコピーの更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlPageCopy_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlPageCopy)
        End Sub

        ''' <summary>
        ''' 原稿倍率の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlZoom_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlZoom)
        End Sub

        ''' <summary>
        ''' 連続読み込みの更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlDividedReading_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlDividedReading)
        End Sub

        ''' <summary>
        ''' ネガポジ反転の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlNegPosReverse_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlNegPosReverse)
        End Sub

        ''' <summary>
        ''' 原稿外消去の更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlNoImageAreaErase_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlNoImageAreaErase)
        End Sub

        ''' <summary>
        ''' 枠消しの更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <remarks></remarks>
        Private Sub ctlErase_DataChanged(ByVal sender As Object)
            ' Erase always has the last row index, because DispOtherSetting adds it last.
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlErase)
        End Sub

        ''' <summary>
        ''' スタンプの更新
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctlStamp_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DataChengedProcess(CInt(CType(sender, System.Windows.Forms.Control).Tag), CConst.TypeProgramKey.ctlStamp)
        End Sub

#End Region

#End Region

#Region "イベント処理"

        ''' <summary>
        ''' Form_Load
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub FSendDetailModeSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Forces the enabled state before mapping, so the On button starts checked whatever
            ' the key held. GUIToObject sets the flag again from the buttons on OK.
            myEditProgramKey.IsEnableScanSetting = True

            ' The constructor does not receive the keys, which are set through the properties
            ' afterwards, so mapping waits until Load.
            Call ObjectToGUI()
        End Sub

        Private Sub FScanSetting_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown

            ' Alt+F4 goes through the Cancel button, so closing this way sets DialogResult to
            ' Cancel just as the button does.
            If (e.Alt = True AndAlso e.KeyCode = Keys.F4) Then
                btnCancel.PerformClick()
                Exit Sub
            End If

        End Sub

#End Region

#Region "ErrorMessageセット処理"
        ''' <summary>
        ''' Listの項目にエラーメッセージをセットする
        ''' </summary>
        ''' <param name="strListIndex">エラーのある項目のindex</param>
        ''' <param name="objErrorListItem">セットするエラー情報</param>
        ''' <remarks></remarks>
        Private Sub SetErrorMessage(ByVal strListIndex As String, ByVal objErrorListItem As Define.ErrorListItem)

            Dim strSetMessage As String

            '-------------------------------------------------------------
            '   メッセージリソースを検索
            '-------------------------------------------------------------
            strSetMessage = CValidateError.ToResource(objErrorListItem.ErrorStatus, objErrorListItem.ErrorFormatPatternValue)

            '-------------------------------------------------------------
            '   エラーメッセージを設定
            '-------------------------------------------------------------
            With lstSetting.Items(CInt(strListIndex))

                ' The first message on a row replaces the empty text, and later ones are appended
                ' after a comma. Example: two errors on the resolution row give "first, second".
                If .SubItems(COLUMN_RESULT).Text = "" Then
                    ' strSetMessage is a resource key from CValidateError, turned into text here.
                    .SubItems(COLUMN_RESULT).Text = GetResource(strSetMessage)
                Else
                    .SubItems(COLUMN_RESULT).Text += ", " + GetResource(strSetMessage)
                End If

                ' The status shows the error marker and replaces any change marker until the
                ' control changes again and DataChengedProcess recomputes it.
                .SubItems(COLUMN_STATUS).Text = GetResource("EditMode_Error")

            End With

        End Sub

        Private Sub SetErrorMessageControl()

            Dim intCount As Integer
            Dim objErrorItemCollection As Define.ErrorListItem

            ' Walks every entry of the validator's error list and maps its program-key field to
            ' the row of the control that edits it. Several fields can share a row, as DPI X, DPI
            ' Y and type do for resolution; fields without a case are skipped.
            For intCount = 0 To Define.Validater.ErrorLists.Count - 1
                objErrorItemCollection = CType(Define.Validater.ErrorLists(intCount), Define.ErrorListItem)
                Select Case objErrorItemCollection.ErrorItem_PROGRAM_KEY
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Resolution_Dpi_X
                        ' CStr of the control's Tag gives the row index text that
                        ' CreateViewSubItem stored.
                        Call SetErrorMessage(CStr(ctlResolution.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Resolution_Dpi_Y
                        Call SetErrorMessage(CStr(ctlResolution.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Resolution_Type
                        Call SetErrorMessage(CStr(ctlResolution.Tag), objErrorItemCollection)
                        'ファイル形式
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_FileFormat
                        Call SetErrorMessage(CStr(ctlFileFormat.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OutputPageMode
                        Call SetErrorMessage(CStr(ctlFileFormat.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_CoverAndDuplex, Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_DuplexMode
                        Call SetErrorMessage(CStr(ctlDuplexMode.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalImage_Type
                        Call SetErrorMessage(CStr(ctlOriginalImage.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_AutoInfo, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_SizeCode, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_X, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_Y, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_FeedDirection
                        Call SetErrorMessage(CStr(ctlSize.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ColorInfo_AutoInfo
                        Call SetErrorMessage(CStr(ctlAutoColor.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ColorInfo_Mode
                        Call SetErrorMessage(CStr(ctlAutoColor.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_Density
                        Call SetErrorMessage(CStr(ctlDensity.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_BackGroundDensity, Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_AutoExpo
                        Call SetErrorMessage(CStr(ctlBackDensity.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_Brightness
                        Call SetErrorMessage(CStr(ctlBrightness.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_AutoInfo
                        Call SetErrorMessage(CStr(ctlZoom.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_XYZoom_X
                        Call SetErrorMessage(CStr(ctlZoom.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_XYZoom_Y
                        Call SetErrorMessage(CStr(ctlZoom.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalOrientation_Direction
                        Call SetErrorMessage(CStr(ctlOrientation.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_FullRangeImage
                        Call SetErrorMessage(CStr(ctlFillImage.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Bind_AutoInfo, Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Bind_Direction, Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Bind_Value
                        Call SetErrorMessage(CStr(ctlBindDirection.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_SpecialOriginModeType
                        Call SetErrorMessage(CStr(ctlSpecial.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Thick
                        Call SetErrorMessage(CStr(ctlThick.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_Enable
                        Call SetErrorMessage(CStr(ctlBookCopy.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_BookCopyType
                        Call SetErrorMessage(CStr(ctlBookCopy.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_Bind
                        Call SetErrorMessage(CStr(ctlBookCopy.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_DividedReading
                        Call SetErrorMessage(CStr(ctlDividedReading.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_NegPosReverse
                        Call SetErrorMessage(CStr(ctlNegPosReverse.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_NoImageAreaErase
                        Call SetErrorMessage(CStr(ctlNoImageAreaErase.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_DoneStamp
                        Call SetErrorMessage(CStr(ctlStamp.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_FrameErase, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Top, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Bottom, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Left, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Right
                        Call SetErrorMessage(CStr(ctlErase.Tag), objErrorItemCollection)
                    Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Center
                        ' Center erase goes to the book copy row, because ctlBookCopy edits
                        ' OriginalErase.Center.
                        Call SetErrorMessage(CStr(ctlBookCopy.Tag), objErrorItemCollection)
                End Select
            Next

        End Sub

        Private Sub SelectListRow(ByVal strListIndex As String)

            With lstSetting
                ' Clears first because an earlier row may still be selected; with MultiSelect off,
                ' only the target row remains.
                .SelectedItems.Clear()
                .Items(CInt(strListIndex)).Selected = True
                ' Scrolls the list so the selected row is in view.
                .EnsureVisible(CInt(strListIndex))
            End With

        End Sub

        ''' <summary>
        ''' 最初のエラー項目を選択し、フォーカスを設定する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SetFocusErrorControl()
            ' Only the first error gets focus. Its field decides the row to select and the part of
            ' the control to focus: a combo, a check box, a text box or the control itself.
            Select Case CType(Define.Validater.ErrorLists(0), Define.ErrorListItem).ErrorItem_PROGRAM_KEY
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Resolution_Dpi_X
                    ' Selecting the row raises SelectedIndexChanged, which makes the control
                    ' visible before it is focused.
                    Call SelectListRow(CStr(ctlResolution.Tag))
                    ctlResolution.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Resolution_Dpi_Y
                    Call SelectListRow(CStr(ctlResolution.Tag))
                    ctlResolution.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Resolution_Type
                    Call SelectListRow(CStr(ctlResolution.Tag))
                    ctlResolution.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_FileFormat
                    Call SelectListRow(CStr(ctlFileFormat.Tag))
                    ctlFileFormat.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OutputPageMode
                    Call SelectListRow(CStr(ctlFileFormat.Tag))
                    ctlFileFormat.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_CoverAndDuplex, Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_DuplexMode
                    Call SelectListRow(CStr(ctlDuplexMode.Tag))
                    ctlDuplexMode.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalImage_Type
                    Call SelectListRow(CStr(ctlOriginalImage.Tag))
                    ctlOriginalImage.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_AutoInfo, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_SizeCode, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_X, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_Y, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_FeedDirection
                    Call SelectListRow(CStr(ctlSize.Tag))
                    ' The size and erase controls each choose their own inner focus target.
                    Call ctlSize.SetFocusErrorControl()
                Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ColorInfo_AutoInfo
                    Call SelectListRow(CStr(ctlAutoColor.Tag))
                    ctlAutoColor.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ColorInfo_Mode
                    Call SelectListRow(CStr(ctlAutoColor.Tag))
                    ctlAutoColor.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_Density
                    Call SelectListRow(CStr(ctlDensity.Tag))
                    ctlDensity.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_BackGroundDensity, Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_AutoExpo
                    Call SelectListRow(CStr(ctlBackDensity.Tag))
                    ctlBackDensity.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_Brightness
                    Call SelectListRow(CStr(ctlBrightness.Tag))
                    ctlBrightness.cmbData.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_AutoInfo
                    Call SelectListRow(CStr(ctlZoom.Tag))
                    ctlZoom.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_XYZoom_X
                    Call SelectListRow(CStr(ctlZoom.Tag))
                    ctlZoom.txtX.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_XYZoom_Y
                    Call SelectListRow(CStr(ctlZoom.Tag))
                    ctlZoom.txtY.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalOrientation_Direction
                    Call SelectListRow(CStr(ctlOrientation.Tag))
                    ctlOrientation.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_FullRangeImage
                    Call SelectListRow(CStr(ctlFillImage.Tag))
                    ctlFillImage.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Bind_AutoInfo, Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Bind_Direction, Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Bind_Value
                    Call SelectListRow(CStr(ctlBindDirection.Tag))
                    ctlBindDirection.chkEnabled_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_SpecialOriginModeType
                    Call SelectListRow(CStr(ctlSpecial.Tag))
                    ctlSpecial.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_Thick
                    Call SelectListRow(CStr(ctlThick.Tag))
                    ctlThick.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_Enable
                    Call SelectListRow(CStr(ctlBookCopy.Tag))
                    ctlBookCopy.chkEnabled_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_BookCopyType
                    Call SelectListRow(CStr(ctlBookCopy.Tag))
                    ctlBookCopy.chkEnabled_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_Bind
                    Call SelectListRow(CStr(ctlBookCopy.Tag))
                    ctlBookCopy.chkEnabled_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_DividedReading
                    Call SelectListRow(CStr(ctlDividedReading.Tag))
                    ctlDividedReading.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_NegPosReverse
                    Call SelectListRow(CStr(ctlNegPosReverse.Tag))
                    ctlNegPosReverse.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_NoImageAreaErase
                    Call SelectListRow(CStr(ctlNoImageAreaErase.Tag))
                    ctlNoImageAreaErase.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_DoneStamp
                    Call SelectListRow(CStr(ctlStamp.Tag))
                    ctlStamp.chkData_Acs.Focus()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_FrameErase, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Top, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Bottom, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Left, _
                         Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Right
                    Call SelectListRow(CStr(ctlErase.Tag))
                    Call ctlErase.SetFocusErrorControl()
                Case Define.Constant.Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Center
                    Call SelectListRow(CStr(ctlBookCopy.Tag))
                    ' Center erase focuses the center input inside the book copy control, matching
                    ' where SetErrorMessageControl put the message.
                    ctlBookCopy.ctlCenter.Focus()
            End Select

        End Sub

        Private Sub VisibleCombinationErrorList(ByVal blnVisible As Boolean)

            ' The splitter and the text box are shown or hidden together, so no empty splitter
            ' remains when there are no combination errors.
            Me.Splitter2.Visible = blnVisible
            Me.txtCombiErrorList.Visible = blnVisible

        End Sub

        ''' <summary>
        ''' ヘルプボタン
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            'ヘルプ表示
            CFormUtility.DoShowHelp(Me, Me.hlpComSetting)

        End Sub

#End Region


    End Class
End Namespace
