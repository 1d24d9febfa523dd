' Shows the device's user-authentication entries in a ListView and lets the user add, edit,
' bulk-edit, delete, copy and paste users and clear or limit their counters, applying changes to
' m_DeviceInfo.DeviceData.Authentication.UserCollection. A row's Tag holds its user's collection
' index, and GetObject, SelectedObject and SelectedObjectIndex resolve rows through it, so rows
' must stay in collection order. Edit flags come from comparing a user with the entry at the same
' index in DeviceDataB02's user collection. After a change, handlers redraw rows, reset command
' states with SetButtonsEnabled and call UpdateTree, and several also recount entries with
' GetDataCount.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports System.Windows.Forms
Imports System.Diagnostics

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.User
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.User.Template
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.MdiChild.AuthSetting
Public Class MfpUserSetting
    Inherits AbstractMfpView

#Region "Members"

    '-------------------------
    'メッセージボックス
    '-------------------------
    Private myMessageBox As Library.CMessageBox
    '-------------------------
    '数量表示単位
    '-------------------------
    Private myItemUnit As String
    '-------------------------
    '件数表示用セパレータ
    '-------------------------
    Private mySpltUnit As String
    '-------------------------
    '空きデータ件数
    '-------------------------
    Private myEmptyCount As Integer
    ''' <summary>
    ''' GetDataCount writes this field through Utility.CUser.DataCount, returns it and shows it in
    ''' the count label. myEmptyCount above is filled by the same call and is the only input of
    ''' IsDataFull. Both keep their last values until GetDataCount runs again.
    ''' </summary>
    Private myEntryCount As Integer
    '-------------------------
    'Counter Clear/Limit Setting
    '-------------------------
    Private myResultCounterLimitSetting As CResultCounterLimitSetting
#End Region

#Region "Constructor"

    ''' <summary>
    ''' The base constructor runs first because myInit reads m_ParameterInfo, which this class uses
    ''' without declaring it. InitializeComponent must also come before myInit, which styles and
    ''' wires the designer's controls.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        '子の初期化（Windows フォーム デザイナで必要です。)
        Me.InitializeComponent()

        '独自の初期化
        myInit()
    End Sub
#End Region

#Region "Initialize"

    ''' <summary>
    ''' Builds the message box and the counter settings holder, styles the controls, sets up the
    ''' columns, captures the two text pieces DispEntryCount uses and attaches the list handlers.
    ''' myItemUnit is taken from lblUserItemCount's designer text here, before DispEntryCount first
    ''' overwrites that label. If it were read later, it would already contain counts.
    ''' </summary>
    Private Sub myInit()

        'メッセージ初期化
        myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)
        'Counter Clear/Limit Setting 初期化
        myResultCounterLimitSetting = New CResultCounterLimitSetting()

        'Windowsコントロールのスタイル設定
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        'Context Menuのフォント設定
        Library.CFormUtility.SetResourceContext(Me, EditContextMenuUser)
        'ListViewの使用するImageList,カラム初期設定
        Call InitListView()
        '-------------------------
        '件数表示の数量単位をセットする
        '-------------------------
        myItemUnit = Strings.Space(1) + lblUserItemCount.Text

        '-------------------------
        '件数表示の区切り文字をセットする
        '-------------------------
        mySpltUnit = Strings.Space(1) + "/" + Strings.Space(1)

        '-------------------------
        ' ListView MouseClick
        '-------------------------
        AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
        ' Selection changes made with the mouse or keys reach SetButtonsEnabled through these two
        ' handlers, so command states follow the selection.
        AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
        '-------------------------
        ' ListView DoubleClick
        '-------------------------
        AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick


    End Sub

#End Region

    ''' <summary>
    ''' ListViewの使用するImageList,カラムd設定初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        '-------------------------
        'ListView項目設定
        '-------------------------
        Library.CFormUtility.SetListViewStyle(Me.lstUser, Me.EditContextMenuUser, Me.imgUserTrack, True)
        ' Column headers come from the same UserListColumn collection that DispListView and
        ' DispListViewItem walk, so header order and sub-item order agree.
        Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, Me.lstUser)

    End Sub

    '===========================================
    'ListView設定処理
    '===========================================

#Region "ListView Setting"

    ''' <summary>
    ''' リストビューへのデータ登録条件を満たす？
    ''' </summary>
    ''' <param name="objUserInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean
        ' Every user passes, so each collection entry gets a row and the running index
        ' DispListView writes to Tag equals the collection index. GetObject, the AllItem loops,
        ' SearchPasteItemByList and the renumbering in the delete handler rely on that one-to-one
        ' order.
        Return True
    End Function

    ''' <summary>
    ''' 一覧表の項目データを返す
    ''' </summary>
    ''' <param name="objUserInfo">ユーザー情報オブジェクト</param>
    ''' <param name="intItemNo">項目番号</param>
    ''' <returns>項目データの文字列</returns>
    ''' <remarks>
    ''' User Auth
    ''' [0: 状態,1: ユーザ名,2: Eメールアドレス,3: 印刷の可否, 4: フルカラー印刷の可否, 5: モノクロ印刷の可否
    ''' [6: コピー機能の利用可, 7: スキャン機能の利用可, 8: FAX機能の利用可, 9: BOX機能の利用可, 10: 各種プリント機能の利用可
    ''' [11: PC・TWAIN保存機能の利用可, 12: E-Mail送信機能の利用可, 13: トータルカウンタ上限値設定 , 14: カラーカウンタ上限値設定, 15: モノクロカウンタ上限値設定]
    ''' </remarks>
    Private Function GetItemData(ByVal objUserInfo As CUserInfo, ByVal intItemNo As Integer) As String

        ' Maps a column item number to cell text for one user. Numbers 0 to 15 follow the remarks
        ' above, and any other number falls through to the empty string at the end. For item 13,
        ' GetCounterLimit receives TotalPrint.IsLimitOn, TotalPrint.Limit and
        ' AuthCounter.TotalCounter, and its result becomes the cell text.
        With objUserInfo
            '-------------------------
            '項目データを取り出す
            '-------------------------
            Select Case intItemNo

                ' The status text is derived from the edit flag, so it changes whenever a handler
                ' below sets EditFlag and redraws the row.
                Case 0  '状態
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1  'ユーザー名
                    Return .AuthUserSetting.UserName
                Case 2  'メールアドレス
                    Return .AuthUserSetting.Address
                ' Unlike items 4 and 5, this column is built from the whole AuthUserSetting rather
                ' than from one flag.
                Case 3 '印刷（カラー/モノクロともに印刷禁止）アイコン
                    Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                Case 4  'フルカラー印刷の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorPrint.IsPrint)
                Case 5  'モノクロ印刷の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.BwPrint.IsPrint)
                Case 6  'コピー機能の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableCopy)
                Case 7  'Scan機能の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScan)
                Case 8  'FAX機能の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                Case 9  'BOX機能の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case 10  '各種プリント機能の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrint)
                Case 11  'PC・TWAIN保存機能の可否
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                Case 12  'E-Mail送信機能の可否
                    ' Item 12 reads ColorSend.IsSend, which is also the field that SetList moves
                    ' and GetList compares for ColorSendEnabledCheck.
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorSend.IsSend)
                Case 13  'トータルカウンタ上限値設定
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter)
                Case 14  'カラーカウンタ上限値設定
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter)
                Case 15  'モノクロカウンタ上限値設定
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter)
                Case Else
                    '###処理無し###
            End Select

        End With

        Return ""
    End Function

    '''<summary>
    '''アイコンイメージ データを返すオーバーロード
    '''</summary>
    '''<param name="objUserInfo">データオブジェクト(CDataBaseClass派生クラス)</param>
    '''<returns>i16Thumbnailに指定するイメージ データイメージインデックス(0-2)</returns>
    '''<remarks></remarks>
    Private Function GetImageIndex(ByVal objUserInfo As CUserInfo) As Integer

        ' Maps the edit flag to an index in the list's image list. NonData gives 0 and DeleteData
        ' gives 2. NoEditData and every other flag, including CreateData, UpdateData and OnError,
        ' give 1.
        Dim intIconIndex As Integer = 0

        With objUserInfo
            '===============================
            '編集状態によるイメージ データ取り出し
            '===============================
            Select Case .EditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                    intIconIndex = 0
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteData
                    intIconIndex = 2
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData
                    intIconIndex = 1
                Case Else
                    intIconIndex = 1
            End Select

        End With

        Return intIconIndex

    End Function

#End Region

#Region "ListView Display Methods"

    ''' <summary>
    ''' addressリストを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' Rebuilds every row from UserCollection. Drawing is suspended, rows and sorter are
        ' cleared, one row per shown user is added with sub-items for visible columns, and then
        ' the first row is selected, buttons are reset and the count label is rewritten. The
        ' sorter is removed so rows stay in insertion order, which matches collection positions.
        Dim ii As Integer           'ループカウンタ
        Dim intObjectIndex As Integer = 0       'オブジェクトのインデックス
        Dim objListViewItem As ListViewItem
        Dim objData As CUserInfo

        'Cursor
        Me.Cursor = Cursors.WaitCursor

        'Listview
        With Me.lstUser
            '-------------------------
            'リストビューの描画を抑止
            '-------------------------
            .BeginUpdate()

            '-------------------------
            'リストビューのクリア
            '-------------------------
            .Items.Clear()

            '-------------------------
            'リストビューの並び替えを解除
            '-------------------------
            .ListViewItemSorter = Nothing

            ' Rows are added in collection order. intObjectIndex counts only rows that are
            ' actually added, so it could differ from the collection index only if IsView filtered
            ' a user out.
            For Each objData In m_DeviceInfo.DeviceData.Authentication.UserCollection

                If IsView(objData) = True Then
                    '-------------------------
                    '１行目
                    '-------------------------
                    objListViewItem = .Items.Add(Me.GetItemData(objData, 0), Me.GetImageIndex(objData))
                    ' Column 0 is always the first cell. For the remaining columns, a sub-item is
                    ' added only when the column is visible, and its text is chosen by the
                    ' column's ItemNo rather than its position. With column 1 hidden and columns 2
                    ' and 3 visible, the row holds cells for item 0 and for the ItemNo values of
                    ' columns 2 and 3.
                    With objListViewItem
                        '２列目以降
                        For ii = 1 To m_ParameterInfo.UserListColumn.Count - 1
                            If m_ParameterInfo.UserListColumn(ii).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objData, m_ParameterInfo.UserListColumn(ii).ItemNo))
                            End If
                        Next ii

                        ' The Tag is the key back into UserCollection for GetObjectIndex. It stays
                        ' valid until the collection changes, which is why the delete handler
                        ' rewrites every Tag after removing users.
                        .Tag = intObjectIndex
                    End With
                    intObjectIndex = intObjectIndex + 1
                End If
            Next

            '-------------------------
            'リストビュー描画を許可
            '-------------------------
            .EndUpdate()

            '-------------------------
            'データがある場合，先頭行を選択する
            '-------------------------
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                ' Items.Clear above also empties the selection, so whenever rows exist the first
                ' one is selected after a rebuild. The add handler and PasteProcess clear this
                ' selection afterwards and set their own.
                .Items(0).Selected = True
            End If
        End With

        '-------------------------
        'ボタンのEnabled設定
        '-------------------------
        SetButtonsEnabled()

        '-------------------------
        '件数表示
        '-------------------------
        GetDataCount()

        'Cursor
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' addressリストの更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpDateListView()
        ' Redraws each existing row in place from its user object without rebuilding, so row
        ' count, order and Tags stay as they are. It is used after a bulk edit, which alters users
        ' but adds or removes none.
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In Me.lstUser.Items
            DispListViewItem(objListViewItem)
        Next objListViewItem

    End Sub

    ''' <summary>
    ''' リストビューの指定された項目を表示する
    ''' </summary>
    ''' <param name="objListViewItem">リストビューIndex</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim ii As Integer       'ループカウンタ
        Dim jj As Integer       'ループカウンタ
        ' The row's Tag gives the collection index, and the user at that index supplies the new
        ' icon and the cell texts.
        Dim objUserInfo As CUserInfo = Me.GetObject(Me.GetObjectIndex(objListViewItem))

        With objListViewItem
            '-------------------------
            'イメージリストの設定
            '-------------------------
            .ImageIndex = Me.GetImageIndex(objUserInfo)

            '-------------------------
            '列の表示を更新
            '-------------------------
            With .SubItems
                '１列目
                jj = 0
                ' Cell 0 is the row's main text and cells from 1 on are sub-items. jj advances
                ' only for visible columns, exactly as cells were added in DispListView, so cell
                ' jj lines up with the jj-th visible column after the first. If visibility changed
                ' without a rebuild, jj would address the wrong cell or run past the row's cells,
                ' which is why the column dialog handler calls DispListView.
                .Item(jj).Text = GetItemData(objUserInfo, 0)
                '２列目以降
                For ii = 1 To m_ParameterInfo.UserListColumn.Count - 1
                    If m_ParameterInfo.UserListColumn(ii).ColumnVisible Then
                        jj = jj + 1
                        .Item(jj).Text = GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(ii).ItemNo)
                    End If
                Next ii
            End With
        End With
    End Sub

#End Region

#Region "ConText Menu"
    '-----------------------------------------------
    '    '左右画面サイズの変更 :: 20130219 clm
    '-----------------------------------------------
    Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub
#End Region

#Region "Events Methods"

    ''' <summary>
    ''' Counting runs before DispListView so that myEmptyCount, which IsDataFull reads when
    ''' DispListView calls SetButtonsEnabled, already holds the device's figures on first display.
    ''' DispListView itself recounts only after setting the buttons.
    ''' </summary>
    Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDataCount()
        'リストへのデータセット
        DispListView()
    End Sub


    ''' <summary>
    ''' 表示項目設定ボタンクリックイベント 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnListColumnSetting_AcsD.Click

        ' Opens the column settings dialog on the current column list. On OK, the new list
        ' replaces m_ParameterInfo.UserListColumn, headers and widths are reset, rows are rebuilt
        ' so sub-items match the new visible set, and UpdateTree is notified. Cancel leaves
        ' everything as it was. Any exception in the block is caught and dropped, and Using
        ' disposes the dialog either way.
        Using frmListColumnSetting As New Common.FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)
            Try
                With frmListColumnSetting
                    If .ShowDialog() = DialogResult.OK Then
                        '-------------------------
                        'データの更新があれば,UpDateListView処理を行うこと
                        '-------------------------
                        m_ParameterInfo.UserListColumn = .ListColumnCollection
                        'Update ListView
                        Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, Me.lstUser)
                        'Updata All CtrlView
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, Me.lstUser)
                        'Update
                        DispListView()
                        '改変を通知する
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With

            Catch ex As Exception
            End Try

        End Using

    End Sub

    ''' <summary>
    ''' Adds one user. The starting data comes from the default template when UserTemplateAutoApply
    ''' is set, and otherwise from the template picked in FList; either way it is converted with
    ''' ConvertItem. Cancelling FList leaves objUserInfo as Nothing, so no edit dialog opens and
    ''' nothing is added.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd_AcsD.Click
        Dim frmList As FList
        Dim dlgEditDialog As FEdit
        Dim intCount As Integer

        Dim objTemplate As CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()

        ' 追加時に使用するデータを作成する
        Dim objUserInfo As CUserInfo = Nothing
        If objTemplate.UserTemplateAutoApply = True Then
            ' テンプレートの設定を自動で反映する場合
            objUserInfo = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateList(objTemplate.UserTemplateList.DefaultIndex).Template, Nothing)
        Else
            ' テンプレートのリストより、対象のテンプレートを選択する
            frmList = New FList(m_ParameterInfo, m_DeviceInfo)
            With frmList
                If .ShowDialog() = DialogResult.OK Then
                    objUserInfo = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(.SelectedTemplate.Template, Nothing)
                End If
                .Dispose()
            End With
            frmList = Nothing
        End If

        If objUserInfo IsNot Nothing Then
            'Edit Dialog
            dlgEditDialog = New FEdit(m_ParameterInfo, m_DeviceInfo)
            With dlgEditDialog
                'change 10/04/01
                .ListIndex = Me.lstUser.Items.Count
                ' ListIndex was set just above to Items.Count, the row index the new user will
                ' take once appended. The dialog receives results of Copy for the track list and
                ' for both the edited and the original user, each taken in a separate call.
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                .EditUserInfo = objUserInfo.Copy
                .OriginalUserInfo = objUserInfo.Copy

                'Inside Edit Version
                .IsSingleEdit = True


                ' Only OK commits. The flag is set to CreateData before the add, the count is
                ' refreshed so myEmptyCount reflects the new entry, and DispListView rebuilds the
                ' rows so the new user gets a row and a Tag.
                If .ShowDialog = DialogResult.OK Then
                    '独立性検討必要 BCC?
                    .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.CreateData

                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)

                    intCount = GetDataCount()

                    DispListView()
                    ' DispListView selects the first row automatically, so that selection is
                    ' removed before the new last row is selected.
                    ClearSelectedRow()

                    ' The appended user is the last row (rows marked to delete or in error are
                    ' rows too, so the entry count would miss it).
                    Me.lstUser.Items(Me.lstUser.Items.Count - 1).Selected = True

                    'ボタンのEnabled設定
                    SetButtonsEnabled()

                    '改変を通知する
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
            ' The edit dialog is disposed whether or not it returned OK, and focus returns to the
            ' list even when the add was cancelled.
            dlgEditDialog.Dispose()
            dlgEditDialog = Nothing
        End If

        Me.lstUser.Focus()
    End Sub

    ''' <summary>
    ''' Deselects every selected row. The add handler calls it after DispListView so the automatic
    ''' first-row selection does not remain next to the row it selects.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim objSelectedItem As ListViewItem

        For Each objSelectedItem In Me.lstUser.SelectedItems
            objSelectedItem.Selected = False
        Next

    End Sub

    ''' <summary>
    ''' Routes editing by selection size. No selection shows Error_NoSelectItem, one selected row
    ''' opens the full single-user dialog, and two or more open the shared bulk dialog.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click

        Select Case Me.lstUser.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")

            Case 1
                SingleEdit()
            Case Else
                MultiEdit()
        End Select

    End Sub

    ''' <summary>
    ''' In a bulk edit, GetList builds one merged user from the selection and records field
    ''' comparisons in objEditState. The dialog edits that merged user with ListIndex -1 and
    ''' IsSingleEdit False. On OK, SetList pushes the fields back into each selected user and
    ''' re-flags it, and the rows are redrawn in place. On Cancel, SetList is skipped. The dialog is
    ''' disposed either way.
    ''' </summary>
    Private Sub MultiEdit()

        '一括編集
        Dim objEditState As New CUserEditState
        Dim objList As CUserInfo = GetList(objEditState)

        Dim frmEdit As New FEdit(m_ParameterInfo, m_DeviceInfo)
        With frmEdit
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
            .ListIndex = -1
            .EditState = objEditState
            .EditUserInfo = objList

            .OriginalUserInfo = objList.Copy
            .IsSingleEdit = False

            If .ShowDialog() = DialogResult.OK Then
                ' SetList must run while the selection is still the one GetList read, because both
                ' walk lstUser.SelectedItems by position.
                SetList(.EditUserInfo, objEditState)
                UpDateListView()
                Me.lstUser.Focus()
                '改変を通知する
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
        frmEdit.Dispose()
    End Sub

    ''' <summary>
    ''' Applies the bulk-edit result to each selected user. For every field, the matching state
    ''' member's Move receives the edited value and the user's current value; the counter limits go
    ''' through LimitSetting with the whole settings objects and the counter clear flags. Each user
    ''' is then validated at its own index against the whole collection and flagged by position, as
    ''' the comments below explain.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As CUserInfo, ByVal objEditState As CUserEditState)
        Dim ii As Integer
        Dim intListItemIndex As Integer
        Dim objDataItem As CUserInfo
        Dim strMsgText As String = ""

        For ii = 0 To Me.lstUser.SelectedItems.Count - 1

            '一覧上にあるアドレス帳のインデックス
            intListItemIndex = Me.SelectedObjectIndex(ii)

            '該当するアドレス帳オブジェクト
            objDataItem = Me.GetObject(intListItemIndex)

            '-------------------------
            'アドレス要素設定
            '-------------------------
            With objEditState
                'パスワード
                .PasswordText.Move(objEdit.AuthUserSetting.Password, objDataItem.AuthUserSetting.Password)
                'メールアドレス
                .MailAddressText.Move(objEdit.AuthUserSetting.Address, objDataItem.AuthUserSetting.Address)
                'トラック設定
                .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objDataItem.AuthUserSetting.TrackName)
                'フルカラー印刷の可否
                .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objDataItem.AuthUserSetting.ColorPrint.IsPrint)
                'モノクロ印刷の可否
                .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objDataItem.AuthUserSetting.BwPrint.IsPrint)
                'コピー機能の可否
                .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objDataItem.AuthUserSetting.FunctionLimit.IsEnableCopy)
                'スキャン機能の可否
                .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objDataItem.AuthUserSetting.FunctionLimit.IsEnableScan)
                'FAX機能の可否
                .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objDataItem.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                'BOX機能の可否
                .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objDataItem.AuthUserSetting.FunctionLimit.IsEnableBox)
                '各種プリント機能の可否
                .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objDataItem.AuthUserSetting.FunctionLimit.IsEnablePrint)
                'PC・TWAIN保存機能の可否
                .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objDataItem.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                'E-Mail送信機能の可否
                .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objDataItem.AuthUserSetting.ColorSend.IsSend)
                'トータルカウンタ上限値設定
                'カラーカウンタ上限値設定
                'モノクロカウンタ上限値設定
                .LimitSetting.Move(objEdit.AuthUserSetting, objDataItem.AuthUserSetting, objEdit.IsExecuteCounterClear, objDataItem.IsExecuteCounterClear)
            End With

            '====================================================
            'データベリデートを行う
            'code meaning
            '1　指し示すユーザ名は既に登録されているユーザ名と重複している
            '2　パスワード認証方式が無効になっており、ユーザ名が指し示すユーザに認証トラックの設定が指し示している
            '3　認証トラック設定の設定内容が認証デバイス用トラックのブロックが表す設定内容と合致していない
            '====================================================
            If Utility.CUser.Validator(objDataItem, _
                                       m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                       m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                       intListItemIndex, _
                                       m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                                       m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                       Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                       strMsgText) = False Then
                ' Validation runs first, so a failing row is marked OnError even when it is new.
                ' Only a passing row is classed as CreateData, NoEditData or UpdateData by its position against
                ' the original snapshot.
                objDataItem.EditFlag = CEnumDefine.EEditFlag.OnError
            ElseIf (intListItemIndex + 1) > GetOriginalCollection().Count Then
                '新規追加行ならば編集フラグをErrorから一括追加に戻す
                objDataItem.EditFlag = CEnumDefine.EEditFlag.CreateData
            Else
                ' This branch is reached only for an index within the original collection, so
                ' GetOriginalInfo returns an object here. With 8 original users, row index 7 gives
                ' 8 > 8, which is false, so that user is compared; row index 8 gives 9 > 8, so
                ' that user counts as new.
                If objDataItem.Equals(GetOriginalInfo(intListItemIndex)) Then
                    objDataItem.EditFlag = CEnumDefine.EEditFlag.NoEditData
                Else
                    objDataItem.EditFlag = CEnumDefine.EEditFlag.UpdateData
                End If
            End If

        Next ii

    End Sub

    ''' <summary>
    ''' Builds the merged user for bulk editing from the first selected row's Copy. Each further
    ''' selected row's fields are passed, together with the merged user's fields, to the matching
    ''' objEditState member's Compare, in the same field order SetList later uses with Move. The
    ''' returned object is the one the dialog edits.
    ''' </summary>
    Private Function GetList(ByVal objEditState As CUserEditState) As CUserInfo
        Dim ii As Integer
        Dim objTmpDataItem As CUserInfo
        Dim objDataItem As CUserInfo

        '最初の行のデータを取り出す
        objDataItem = Me.GetObject(Me.SelectedObjectIndex(0)).Copy()
        ' The merged user's name is overwritten with a fixed literal, so the object handed to the
        ' dialog does not carry the first row's name.
        objDataItem.AuthUserSetting.UserName = "U"

        '２行目以降
        For ii = 1 To Me.lstUser.SelectedItems.Count - 1
            '該当するアドレス帳オブジェクト
            objTmpDataItem = Me.GetObject(Me.SelectedObjectIndex(ii))

            '------------------------------
            '編集アイテムデータの比較
            '------------------------------
            With objEditState
                '1.パスワード
                .PasswordText.Compare(objDataItem.AuthUserSetting.Password, objTmpDataItem.AuthUserSetting.Password)
                '2.メールアドレス
                .MailAddressText.Compare(objDataItem.AuthUserSetting.Address, objTmpDataItem.AuthUserSetting.Address)
                '3.認証トラックコンボ
                .TrackCombo.Compare(objDataItem.AuthUserSetting.TrackName, objTmpDataItem.AuthUserSetting.TrackName)
                '4.フルカラー印刷の可否
                .ColorEnabledCheck.Compare(objDataItem.AuthUserSetting.ColorPrint.IsPrint, objTmpDataItem.AuthUserSetting.ColorPrint.IsPrint)
                '5.モノクロ印刷の可否
                .BwEnabledCheck.Compare(objDataItem.AuthUserSetting.BwPrint.IsPrint, objTmpDataItem.AuthUserSetting.BwPrint.IsPrint)
                '6.コピー機能の可否
                .CopyEnabledCheck.Compare(objDataItem.AuthUserSetting.FunctionLimit.IsEnableCopy, objTmpDataItem.AuthUserSetting.FunctionLimit.IsEnableCopy)
                '7.スキャン機能の可否
                .ScanEnabledCheck.Compare(objDataItem.AuthUserSetting.FunctionLimit.IsEnableScan, objTmpDataItem.AuthUserSetting.FunctionLimit.IsEnableScan)
                '8.FAX機能の可否
                .FaxEnabledCheck.Compare(objDataItem.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objTmpDataItem.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                '9.BOX機能の可否
                .BoxEnabledCheck.Compare(objDataItem.AuthUserSetting.FunctionLimit.IsEnableBox, objTmpDataItem.AuthUserSetting.FunctionLimit.IsEnableBox)
                '10.各種プリント機能の可否
                .PrintEnabledCheck.Compare(objDataItem.AuthUserSetting.FunctionLimit.IsEnablePrint, objTmpDataItem.AuthUserSetting.FunctionLimit.IsEnablePrint)
                '11.PC・TWAIN保存機能の可否
                .PrintSendEnabledCheck.Compare(objDataItem.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objTmpDataItem.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                '12.E-Mail送信機能の可否
                .ColorSendEnabledCheck.Compare(objDataItem.AuthUserSetting.ColorSend.IsSend, objTmpDataItem.AuthUserSetting.ColorSend.IsSend)
                '13.トータルカウンタ上限値設定
                '14.カラーカウンタ上限値設定
                '15.モノクロカウンタ上限値設定
                .LimitSetting.Compare(objDataItem.AuthUserSetting, objTmpDataItem.AuthUserSetting, objDataItem.IsExecuteCounterClear, objTmpDataItem.IsExecuteCounterClear)
            End With
        Next ii

        Return objDataItem
    End Function

    ''' <summary>
    ''' オリジナルのアドレス帳リストを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalCollection() As CUserInfoCollection
        ' This is the comparison base for edit flags. SetList, SingleEdit and the delete handler
        ' match a user against the entry at the same index here, and any index at or past its
        ' Count is treated as a user added in this session.
        Return Me.m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
    End Function

    ''' <summary>
    ''' オリジナルのアドレス帳データを返す
    ''' </summary>
    ''' <param name="intIndex">index</param>
    ''' <returns></returns>
    ''' <remarks>一旦新規登録部分以降は考えず、編集ができればよし</remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo
        '登録されていないものは、Nothingを返す
        If intIndex > GetOriginalCollection().Count - 1 Then
            ' Nothing marks an index beyond the original collection. The delete handler relies on
            ' this to recognise users that exist only in this session.
            Return Nothing
        End If

        Return GetOriginalCollection()(intIndex)
    End Function

    ''' <summary>
    ''' Edits the first selected user. The dialog gets a copy of the current user and an original to
    ''' compare against. On OK, the edited object is flagged, replaces the collection entry and only
    ''' its row is redrawn. UpdateTree is called even after Cancel.
    ''' </summary>
    Private Sub SingleEdit()
        Dim objEditDialog As New FEdit(m_ParameterInfo, m_DeviceInfo)


        Dim intItemIndex As Integer
        intItemIndex = Me.SelectedObjectIndex(0)

        Dim tmpInfo As CUserInfo
        With objEditDialog
            '-------------------------
            'トラック名称リスト設定
            '-------------------------
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy

            'EDIT DIALORG : SET INDEX OF LIST(USER EDIT)
            .ListIndex = intItemIndex
            .EditUserInfo = Me.GetObject(intItemIndex).Copy

            '-------------------
            '編集ダイアログから呼ばれる
            '-------------------
            If Me.GetObject(intItemIndex).IsError = True Then
                ' Error rows and rows created in this session both get a SetDefault user as their
                ' original, so DeviceDataB02 is consulted only for other rows, which take a copy
                ' of the entry at the same index.
                tmpInfo = New CUserInfo
                tmpInfo.SetDefault()
            ElseIf Me.GetObject(intItemIndex).EditFlag = CEnumDefine.EEditFlag.CreateData Then
                tmpInfo = New CUserInfo
                tmpInfo.SetDefault()
            Else
                tmpInfo = GetOriginalInfo(intItemIndex).Copy
            End If

            .OriginalUserInfo = tmpInfo

            'Inside Edit Version
            .IsSingleEdit = True
            If .ShowDialog = DialogResult.OK Then
                ' A row at or past the end of the original snapshot is new. With 5 original users,
                ' row index 5 gives 6 > 5. A new row keeps CreateData whatever was edited. A device
                ' row gets NoEditData when it equals its original and UpdateData otherwise.
                If (intItemIndex + 1) > GetOriginalCollection().Count Then
                    '新規追加行ならば編集フラグをErrorから一括追加に戻す
                    .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.CreateData
                Else
                    If .EditUserInfo.Equals(GetOriginalInfo(intItemIndex)) Then
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.NoEditData
                    Else
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.UpdateData
                    End If

                End If

                ' GetObject's setter puts the dialog's EditUserInfo into the same collection slot,
                ' so the row's Tag still points at it. The count is refreshed before that row is
                ' redrawn.
                Me.GetObject(intItemIndex) = .EditUserInfo
                GetDataCount()
                'リスト部分の該当行を更新する
                DispListViewItem(lstUser.SelectedItems(0))
            End If
        End With

        SetButtonsEnabled()
        objEditDialog.Dispose()
        objEditDialog = Nothing

        Me.lstUser.Focus()

        '改変を通知する
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

#End Region

    'Dataサイズの取得 また、GetDataCount()s
    Private Function GetDataCount() As Integer
        ' Asks Utility.CUser.DataCount for the maximum, entry, empty and existing counts of the
        ' authentication data. The entry and empty counts are kept in fields, the label is
        ' rewritten, and the entry count is returned. The existing count is discarded here.
        Dim intExistCount As Integer
        Dim intMaxCount As Integer
        Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intExistCount)
        DispEntryCount(myEntryCount, intMaxCount)
        Return myEntryCount
    End Function

    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        ' The label reads entry count, separator and maximum, followed by the unit text captured
        ' in myInit. With 12 entries, a maximum of 100 and a unit text of items, it reads 12 / 100
        ' items.
        lblUserItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit
    End Sub

    '===========================================
    '削除機能
    '===========================================

#Region "Delete"

    ''' <summary>
    ''' 選択項目の削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
        ' Any answer other than Yes to the confirmation leaves all rows as they are.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
            Return
        End If

        Dim intIndex As Integer

        '選択された行をひとつずつ削除 or 更新
        'indexのズレを防ぐため下から処理する
        For ii As Integer = Me.lstUser.SelectedItems.Count - 1 To 0 Step -1

            ' SelectedObject reads the row's Tag, which is not renumbered until after the loop.
            ' Working from the last selected row upward means that removing a user can only move
            ' users that come after it, and those rows were already handled. With rows 2 and 5
            ' selected and both new, row 5 goes first, and row 2's Tag still names index 2.
            Dim objParentUserInfo As CUserInfo = Me.SelectedObject(ii)
            Dim objCollectionData As CUserInfo = GetOriginalInfo(Me.SelectedObjectIndex(ii))


            'users
            With objParentUserInfo
                ' AuthNo is read before EditFlag is set and written back afterwards, so a device
                ' row marked DeleteData leaves this branch with the AuthNo it had on entry.
                Dim tmpAuthNo As String = .AuthUserSetting.AuthNo

                '新規の場合、Collectionから削除
                If objCollectionData Is Nothing Then
                    ' A row with no counterpart in the original snapshot exists only in this
                    ' session, so it is dropped from both the collection and the list. A row that
                    ' came from the device is kept and only marked DeleteData.
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objParentUserInfo)
                    ' The list index comes from SelectedIndices at the same position ii. Because
                    ' later positions were handled first, the lower positions in SelectedIndices
                    ' still name the same rows. The row is deselected before it is removed.
                    intIndex = Me.lstUser.SelectedIndices(ii)
                    Me.lstUser.Items(intIndex).Selected = False
                    Me.lstUser.Items(intIndex).Remove()

                Else
                    '-------------------
                    '登録されている場合
                    '-------------------
                    .EditFlag = CEnumDefine.EEditFlag.DeleteData
                    .AuthUserSetting.AuthNo = tmpAuthNo
                    ' A device row stays in place and is redrawn. GetImageIndex gives it icon 2,
                    ' and the status column shows the DeleteData message.
                    DispListViewItem(Me.lstUser.SelectedItems(ii))
                End If

            End With
        Next

        'Make numbers
        With m_DeviceInfo.DeviceData.Authentication

            ' Removals shift collection indexes, so every row's Tag is rewritten to its position;
            ' this assumes list rows and collection entries are still one-to-one and in the same
            ' order. Tags become strings here, which GetObjectIndex accepts through CInt. Removing
            ' the new user at index 3 of 6 leaves 5 users with Tags 0 to 4.
            If .UserCollection.Count > 0 Then
                For intIndex = 0 To .UserCollection.Count - 1
                    Me.lstUser.Items(intIndex).Tag = intIndex.ToString
                Next
            End If

        End With

        'データのカウント
        GetDataCount()

        'ボタンのEnabled設定
        SetButtonsEnabled()

        Me.lstUser.Focus()

        '改変を通知する
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

#End Region

#Region "Set Properties"


    ''' <summary>
    ''' アドレス帳オブジェクト取り出し
    ''' </summary>
    ''' <param name="intObjectIndex">取り出すオブジェクトのCAuthentication.UserCollection内インデックス</param>
    ''' <value></value>
    ''' <returns>CUserInfoオブジェクト</returns>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV23.Device.UserAuth.CUserInfo
        Get
            ' Indexes UserCollection directly. Callers pass row Tags, or row positions in the
            ' AllItem loops, which match while rows mirror the collection.
            Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
        End Get
        Set(ByVal value As CUserInfo)
            ' The setter replaces the object at that index. SingleEdit uses it to store the
            ' dialog's edited user.
            m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' リストビューアイテムのオブジェクトインデックスを返す
    ''' </summary>
    ''' <param name="objListViewItem">リストビューIndex</param>
    ''' <returns>リストビューに表示されたオブジェクトのAddresscollection内インデックス</returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal objListViewItem As ListViewItem) As Integer
        ' Tag holds the collection index, either as an Integer set by DispListView or as a String
        ' set after a deletion; CInt converts either form.
        Return CInt(objListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when the list is empty or nothing is selected, because SelectedObjectIndex
    ''' then gives -1. Otherwise it returns the user behind the n-th selected row.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' Positions count within SelectedItems, not the whole list: with rows 1 and 4 selected,
    ''' position 1 gives row 4's Tag. A position at or past the selection count is not checked.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If Me.lstUser.Items.Count = 0 Then
            Return -1
        End If
        If Me.lstUser.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return GetObjectIndex(lstUser.SelectedItems(intSelectedIndex))
    End Function

    '===========================================
    'ボタンアイテム選択時の動作
    '===========================================

#Region "ButonsEnabled"

    ''' <summary>
    ''' Recomputes the enabled state of the edit, delete, add, copy, paste and column-setting
    ''' commands from the selection, the free-slot count and the clipboard. Add depends only on
    ''' IsDataFull in all three cases. Copy is finally forced off whenever any selected row is
    ''' OnError or DeleteData, overriding the case results.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim DataExist As CParameterInfo.DataExistStatus
        Dim isMultiEdited As Boolean
        Dim isExistDeleted As Boolean
        Dim DataEmpty As CParameterInfo.DataEmptyStatus
        Select Case Me.lstUser.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(False)
            Case 1
                GetSelectedRowStatus(DataExist, isMultiEdited, isExistDeleted)

                Dim objUserInfo As CUserInfo = SelectedObject(0)
                ' With one row selected, a user that IsExist allows edit, delete and copy unless
                ' it is deleted. For a user that is not IsExist, all three commands are off.
                If objUserInfo.IsExist Then
                    '登録されている or 新規追加アイテムのとき
                    SetEnabledEditButton(Not isExistDeleted)
                    SetEnabledDeleteButton(Not isExistDeleted)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(Not isExistDeleted)
                Else
                    '新規行はすべて編集不可
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(False)
                End If

            Case Else

                '件数
                GetSelectedRowStatus(DataExist, isMultiEdited, isExistDeleted)
                ' With several rows selected, isMultiEdited is True only when every selected user
                ' IsEntry, and edit also needs none to be deleted. Delete and copy here depend
                ' only on whether any selected user IsDeleted.
                SetEnabledEditButton(isMultiEdited And Not isExistDeleted)

                '削除受付は複数選択時も可能
                SetEnabledDeleteButton(Not isExistDeleted)

                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(Not isExistDeleted)
        End Select

        ' Paste requires a free slot: IsDataFull True maps to Normal and False maps to LimitOver.
        ' IsExistCopyData then also requires the main view's user clipboard count to be non-zero.
        If IsDataFull() Then
            DataEmpty = CParameterInfo.DataEmptyStatus.Normal
        Else
            DataEmpty = CParameterInfo.DataEmptyStatus.LimitOver
        End If

        'Update 2013/03/18 クリップボード内を調査し 貼付けボタン制御 clm
        SetEnabledPasteButton(IsExistCopyData(DataEmpty))

        '表示項目設定はクリップボード内容に依存しない(常時Enabled)
        SetEnabledSetDispItemButton(True)

        '削除マーク有り、エラー有り場合、問答無用でCOPYボタン禁止 clm 20130403
        If isSelectedErrorData() Then
            ' Any selected row flagged OnError or DeleteData disables copy, overriding the cases
            ' above.
            SetEnabledCopyButton(False)
        End If
    End Sub

    '---------------------------------------------
    '   削除マーク選択件数 or エラー有り場合チェック clm20130403
    '---------------------------------------------
    Private Function isSelectedErrorData() As Boolean
        ' Looks up each selected row's user through its Tag and returns True at the first OnError
        ' or DeleteData flag. It returns False when no selected row has either flag, including
        ' when nothing is selected.
        For Each objItem As ListViewItem In Me.lstUser.SelectedItems
            Dim objData As CUserInfo = Me.GetObject(GetObjectIndex(objItem))

            Dim eFlag As CEnumDefine.EEditFlag

            eFlag = objData.EditFlag
            '20130327
            '削除項目+エラー有り場合、問答無用
            Select Case eFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return True
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteData
                    Return True
                Case Else
            End Select
        Next
        '指定の条件ではない場合、False
        Return False
    End Function

    ''' <summary>
    ''' Returns False whenever the user clipboard is empty. Otherwise it returns True for Normal and
    ''' False for LimitOver.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        'コピー可否条件
        If m_ParameterInfo.FDeviceView.ClipBoardCountUser = 0 Then Return False
        '---------------------------------------------
        '　データ分判別
        '---------------------------------------------
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False    'Addboadカウントオーバー
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True     '正常　追加可能
        End Select
    End Function


    '貼付可否の判定処理
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver   '空きデータなし
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    '削除可否の判定処理
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    '追加可否の判定処理
    Private Function IsDataFull() As Boolean
        ' True means at least one empty slot remained at the last GetDataCount. The add command
        ' depends on it directly, and the paste command depends on it through DataEmptyStatus.
        If myEmptyCount = 0 Then
            '空きデータなし
            Return False
        End If
        Return True
    End Function

    '保持状態を取得
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        ' Counts the selected users that are IsEntry, IsExist and IsDeleted and reduces the counts
        ' to three results. objDataExist is NoEntryData when none IsExist and ExistEntryData
        ' otherwise. bolAllEdited is True when every selected user IsEntry, and bolDeleted is True
        ' when at least one IsDeleted. With three rows selected and two of them entries,
        ' bolAllEdited is False.
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeletedCount As Integer = 0

        For ii As Integer = 0 To Me.lstUser.SelectedItems.Count - 1
            Dim objUserInfo As CUserInfo = SelectedObject(ii)
            If objUserInfo.IsEntry Then intEntryCount += 1
            If objUserInfo.IsExist Then intExistCount += 1
            If objUserInfo.IsDeleted Then intDeletedCount += 1

        Next

        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        ' With no selection, 0 = 0 would make bolAllEdited True. SetButtonsEnabled calls this
        ' method only with one or more rows selected.
        If intEntryCount = Me.lstUser.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If
        If intDeletedCount > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If

    End Sub

    ''' <summary>
    ''' Each SetEnabled method sets the form button, the list's context menu item and the main
    ''' view's menu item together, so all three routes to a command are enabled alike.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        '設定
        Me.btnEdit_AcsD.Enabled = blnEnabled

        Me.ctmEdit.Enabled = blnEnabled

        '他に変更する場合
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        '設定
        Me.btnDelete_Acs.Enabled = blnEnabled

        Me.ctmRemove.Enabled = blnEnabled

        '他に変更する場合
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        '設定
        Me.btnAdd_AcsD.Enabled = blnEnabled

        Me.ctmAppend.Enabled = blnEnabled

        '他に変更する場合
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        '設定

        Me.btnListColumnSetting_AcsD.Enabled = blnEnabled

        Me.ctmListColumnSetting.Enabled = blnEnabled

        '他に変更する場合
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' 複写ボタン制御
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Copy has no button on this form, so only the context menu item and the main view's menu
        ' item are set. Paste below works the same way.
        Me.ctmCopy.Enabled = bEnabled
        '他に変更する場合
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 貼り付けボタン制御
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        Me.ctmPaste.Enabled = bEnabled

        '他に変更する場合
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub


#End Region

#Region "ListView MouseClick"
    Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'ボタンのEnabled設定
        SetButtonsEnabled()
    End Sub

    Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region

#Region "ListView DoubleClick"

    ''' <summary>
    ''' Double-click acts as the edit button, so it follows the same selection routing. PerformClick
    ''' raises no Click while the button is disabled, so a double-click does nothing when editing is
    ''' not allowed.
    ''' </summary>
    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        '-------------------------
        '編集ボタンをクリックする
        '-------------------------
        btnEdit_AcsD.PerformClick()

    End Sub

#End Region
    '----------------------
    ' How to Process Counter Clear Process by COntext menu
    '----------------------
    Public Sub ClearCounterProcess()

        ' データが0件の場合は処理を行わない 
        If Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            ' With no users there is nothing to clear, so an error message is shown and the dialog
            ' never opens.
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        '----------------------
        '   Initialize Dialog Object
        '----------------------
        With Me.myResultCounterLimitSetting
            ' Get item counts of User
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            ' Get Selected Edit Mode from user
            If .SelectedItemCount > 0 Then
                ' A selection limits the operation to the selected rows; with no selection, every
                ' row is a target. GetCountType then fills the holder with the number of targets
                ' and the number of targets that have each limit on, and the holder is what the
                ' dialog receives.
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            ' Get Number of Total,Color and Black schedule counter counts and data count
            GetCountType(.Target,
                         .TotalSettingItemCount,
                         .ColorSettingItemCount,
                         .BwSettingItemCount,
                         .DataCount)
        End With

        '----------------------
        ' Start Counter Clear Dialog 
        '----------------------
        Dim dlgCounterClear As New FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        ' On OK, the holder applies the counter clear settings to each target user and each target
        ' row is redrawn. For AllItem, the row index is used directly as the collection index,
        ' which relies on rows matching collection order.
        With dlgCounterClear
            ' THE DIALOG WILL BE TRUE IF COUTER IS SET.
            If .ShowDialog = DialogResult.OK Then
                'ユーザー情報を更新する
                Dim intRowIndex As Integer

                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        'ListViewの件数分ループさせる
                        For intRowIndex = 0 To Me.lstUser.Items.Count - 1

                            'Setting Data
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(intRowIndex))
                            'List view
                            DispListViewItem(Me.lstUser.Items.Item(intRowIndex))

                        Next intRowIndex
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        '図ザイン以外(Limit)・選択項目の場合
                        'Foループ処理時間を短縮するため lng, intを整数に変更するため
                        For intRowIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                            'Setting Data
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(intRowIndex))
                            'List view
                            DispListViewItem(Me.lstUser.SelectedItems(intRowIndex))

                        Next intRowIndex

                End Select
            End If
        End With

        ' Button states, focus and UpdateTree are handled even when the dialog is cancelled.
        SetButtonsEnabled()
        dlgCounterClear.Dispose()
        dlgCounterClear = Nothing

        lstUser.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    '----------------------
    ' How to Process Counter Limit Setting Process by COntext menu
    '----------------------
    Public Sub CounterLimitSettingProcess()

        ' データが0件の場合は処理を行わない 
        If Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            ' This is the same empty-collection guard as in ClearCounterProcess. The rest mirrors
            ' that method, with FCounterLimit and UpdateLimitSettingUser in place of the clear
            ' dialog and UpdateCounterClearSettingUser.
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        '----------------------
        '   Initialize Dialog Object
        '----------------------
        With Me.myResultCounterLimitSetting
            ' Get item counts of User
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            ' Get Selected Edit Mode from user
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            ' Get Number of Total,Color and Black schedule counter counts and data count
            GetCountType(.Target,
                         .TotalSettingItemCount,
                         .ColorSettingItemCount,
                         .BwSettingItemCount,
                         .DataCount)
        End With

        '----------------------
        ' Start Counter Limit Dialog 
        '----------------------
        Dim dlgCounterLimit As New FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        With dlgCounterLimit
            ' THE DIALOG WILL BE TRUE IF COUTER IS SET.
            If .ShowDialog = DialogResult.OK Then
                'ユーザー情報を更新する
                Dim intRowIndex As Integer

                ' myResultCounterLimitSetting is shared with ClearCounterProcess, so Target and
                ' the counts are rewritten before each dialog rather than kept from the previous
                ' use.
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        'ListViewの件数分ループさせる
                        For intRowIndex = 0 To Me.lstUser.Items.Count - 1

                            'Setting Data
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(intRowIndex))
                            'List view
                            DispListViewItem(Me.lstUser.Items.Item(intRowIndex))

                        Next intRowIndex
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        '図ザイン以外(Limit)・選択項目の場合
                        'Foループ処理時間を短縮するため lng, intを整数に変更するため
                        For intRowIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                            'Setting Data
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(intRowIndex))
                            'List view
                            DispListViewItem(Me.lstUser.SelectedItems(intRowIndex))

                        Next intRowIndex

                End Select
            End If
        End With

        SetButtonsEnabled()
        dlgCounterLimit.Dispose()
        dlgCounterLimit = Nothing

        lstUser.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub
    '--------------------------
    ' How to COunt Instances of Total,Color and Black schedule counter counts
    '--------------------------

    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                             ByRef intTotalLimitOnCount As Integer, _
                             ByRef intColorLimitOnCount As Integer, _
                             ByRef intBwLimitOnCount As Integer, _
                             ByRef intDataCount As Integer)
        ' Initialize
        intTotalLimitOnCount = 0
        ' The three limit counts restart from zero on each call because they are ByRef outputs
        ' into the shared holder; intDataCount is set inside whichever target case runs. Three
        ' target users whose total limits are on, on and off give a total count of 2.
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0

        ' Get Counter settting counts for Total,Color and Black Schedule
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                ' データ総数をセットアップする
                intDataCount = Me.lstUser.Items.Count
                'ListViewの件数分ループさせる
                Dim intRowIndex As Integer
                ' Row positions double as collection indexes here, which holds while rows mirror
                ' UserCollection order.
                For intRowIndex = 0 To Me.lstUser.Items.Count - 1
                    With Me.GetObject(intRowIndex).AuthUserSetting
                        ' Total
                        If .TotalPrint.IsLimitOn Then _
                           intTotalLimitOnCount = intTotalLimitOnCount + 1
                        ' Color
                        If .ColorPrint.IsLimitOn Then _
                           intColorLimitOnCount = intColorLimitOnCount + 1
                        ' Black
                        If .BwPrint.IsLimitOn Then _
                           intBwLimitOnCount = intBwLimitOnCount + 1
                    End With
                Next

            Case CResultCounterLimitSetting.TargetType.SelectedItem
                ' データ総数をセットアップする
                intDataCount = Me.lstUser.SelectedItems.Count
                'ListViewの件数分ループさせる
                'Foループ処理時間を短縮するため lng, intを整数に変更するため
                Dim intRowIndex As Integer
                For intRowIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                    ' SelectedObject maps the n-th selected row to its user through the Tag.
                    With Me.SelectedObject(intRowIndex).AuthUserSetting
                        If .TotalPrint.IsLimitOn Then _
                           intTotalLimitOnCount = intTotalLimitOnCount + 1
                        ' Color
                        If .ColorPrint.IsLimitOn Then _
                           intColorLimitOnCount = intColorLimitOnCount + 1
                        ' Black
                        If .BwPrint.IsLimitOn Then _
                           intBwLimitOnCount = intBwLimitOnCount + 1
                    End With
                Next

        End Select
    End Sub

#Region "ItemContextMenu"
    ''' <summary>
    ''' The context menu items for edit, delete, column setting and add click the matching form
    ''' buttons, so they share those handlers and their checks. Copy and paste below call the public
    ''' routines directly.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmListColumnSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub

    Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Pastes the clipboard's pasteable users into this device. Items fill empty rows from the
    ''' first selected row onward, or start from the end when nothing is selected. Once no empty row
    ''' is left, items are appended while the entry count is below the maximum. Each pasted user is
    ''' given an AuthNo, an UpdateData or CreateData flag and a cleared IsExecuteCounterClear, and
    ''' is validated. The list is then rebuilt and the earlier selection is restored by position.
    ''' </summary>
    Public Sub PasteProcess()
        '----------------
        '   Initialize
        '----------------
        Dim intTempEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag         '一時的な編集フラグを保持する
        Dim objList As CUserInfoCollection
        Dim intObjectIndex As Integer       '貼り付ける開始要素インデックス

        Dim intEntryCount As Integer
        Dim intExistCount As Integer
        Dim intEmptyCount As Integer
        Dim intMaxCount As Integer
        Dim intIndex As Integer
        Dim intSearchIndex As Integer
        Dim intTargetIndex As Integer
        '複数行貼り付け時ListViewSetItemで使用する変数
        Dim intArrayTemp() As Integer
        Dim strNoData As String 'AuthNo

        ' コピー貼り付け対象となっている項目を取得する
        ' コピー対象の一覧を取得する
        ' clipbard内はDeviceManagementInfoを取得 AddressBook List, Group List を取得してここで貼り付け先情報を作る clm20130220
        objList = Utility.CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteUser, m_DeviceInfo, m_DeviceManagementInfo)

        ' コピー対象件数と貼り付け可能件数を比較する
        If objList.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser Then
            ' When fewer items are pasteable than were copied, the user is asked whether to
            ' continue. No stops before any change; Yes pastes only the pasteable items.
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' 貼り付け可能件数が0なら処理終了
        If objList.Count = 0 Then
            ' When nothing is pasteable, there is nothing to change, so the list and the tree are
            ' left as they are.
            Exit Sub
        End If

        '貼り付け元の設定
        If Me.lstUser.SelectedItems.Count = 0 Then
            ' With no selection, the start index is the row count, so SearchPasteItemByList finds
            ' nothing and every item is appended.
            intObjectIndex = Me.lstUser.Items.Count
        Else
            ' SelectedIndices(0) is the lowest selected row, so filling begins there.
            intObjectIndex = Me.lstUser.SelectedIndices(0)
        End If


        Dim strMsgText As String = ""  ' beta add

        '------------------------
        '再選択対象となるindexを記録する
        '------------------------
        ReDim intArrayTemp(Me.lstUser.SelectedItems.Count) ' 0を初期indexとするため要素数を1つ増やす
        ' Slot 0 of intArrayTemp is left unused and the selected list indexes go into slots 1
        ' onward, so a UBound above zero means there is a selection to restore. With rows 2 and 5
        ' selected, the slots hold 0, 2 and 5, and UBound is 2.
        If Me.lstUser.SelectedItems.Count > 0 Then
            For intIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                intArrayTemp(intIndex + 1) = Me.lstUser.SelectedIndices(intIndex)
            Next
        End If


        '空行数のチェック
        Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, intEntryCount, intEmptyCount, intExistCount)

        ' 貼り付け項目件数を つとつの削除 or 更新
        '編集中にも貼付可否はCounterCild
        For intTargetIndex = 0 To objList.Count - 1
            ' Finds the first empty row at or after the start index among the rows shown before
            ' this paste. Items appended in this loop have no row yet, because the list is rebuilt
            ' only after the loop. After an append, the next search starts past the last row,
            ' so the remaining items are appended as well.
            intSearchIndex = SearchPasteItemByList(intObjectIndex)
            With m_DeviceInfo.DeviceData.Authentication.UserCollection

                If intSearchIndex < 0 Then
                    '空行が存在しないときは処理を抜ける
                    If intEntryCount = intMaxCount Then
                        ' When the entry count has reached the maximum, the remaining items are
                        ' dropped. intEntryCount rises with each append, so with 98 entries out of
                        ' 100, two items are appended and the third ends the loop.
                        Exit For
                    Else
                        'すべて空行の場合
                        .Add(objList(intTargetIndex).Copy)
                        '即反映
                        intEntryCount += 1
                        'アドレス帳に追加するので対象インデックスは最後の行 & AuthNo
                        intIndex = .Count - 1
                        'DataUserCollectionの総数の次のAuthNo
                        strNoData = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count.ToString
                        ' An appended user's AuthNo is the collection count after the add. With 10
                        ' users before the paste, the new user sits at index 10 and gets AuthNo
                        ' 11.
                        intTempEditFlag = CEnumDefine.EEditFlag.CreateData

                    End If
                Else
                    'リスト上にある空行の場合
                    intIndex = intSearchIndex
                    ' Filling an empty row keeps that row's AuthNo and replaces its user with a
                    ' copy of the clipboard item, flagged UpdateData.
                    strNoData = .Item(intIndex).AuthUserSetting.AuthNo
                    intTempEditFlag = CEnumDefine.EEditFlag.UpdateData
                    .Item(intIndex) = objList(intTargetIndex).Copy

                End If

                ' AuthNo, the edit flag and a cleared IsExecuteCounterClear are set on the object
                ' now at intIndex, overwriting whatever the clipboard copy carried.
                With .Item(intIndex)
                    .AuthUserSetting.AuthNo = strNoData
                    '登録状態設定
                    .EditFlag = intTempEditFlag
                    .IsExecuteCounterClear = False
                End With

                'データベリデートを行う
                'code meaning
                '1　指し示すユーザ名は既に登録されているユーザ名と重複している
                '2　パスワード認証方式が無効になっており、ユーザ名が指し示すユーザに認証トラックの設定が指し示している
                '3　認証トラック設定の設定内容が認証デバイス用トラックのブロックが表す設定内容と合致していない
                If Utility.CUser.Validator(.Item(intIndex), _
                                         m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                         m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                         intIndex, _
                                         m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                                         m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                         Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                         strMsgText) = False Then
                    ' A failed validation replaces the flag just set with OnError. Validation sees
                    ' the collection with this item already in place at intIndex.
                    .Item(intIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                End If
            End With
            '次の行を指すように変更する
            If intSearchIndex < 0 Then
                ' Rows are not rebuilt inside the loop, so after an append the next search starts
                ' at the old row count and appends again. After filling a row, the search resumes
                ' just past that row.
                intObjectIndex = Me.lstUser.Items.Count
            Else
                intObjectIndex = intSearchIndex + 1
            End If

        Next intTargetIndex

        'リストの更新  apprection Benchmark display Check
        DispListView()

        ' DispListView selects the first row, so that selection is dropped before the earlier
        ' selection is restored.
        Me.lstUser.SelectedItems.Clear()

        'Multi Item Insert
        '  clm 20130129
        If UBound(intArrayTemp) > 0 Then
            '必要な新しいデータだけ更新
            For intIndex = 1 To UBound(intArrayTemp)
                ' Reselection is by list position. Appends add rows at the end and fills keep
                ' their positions, so the same positions are selected as before, and a position
                ' filled by the paste now shows the pasted user.
                Me.lstUser.Items.Item(intArrayTemp(intIndex)).Selected = True
            Next intIndex
        End If

        'データのカウント
        GetDataCount()

        'ボタンのEnabled設定
        SetButtonsEnabled()

        Me.lstUser.Focus()

        '改変を通知する
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Returns the list index of the first row at or after intFirstListIndex whose user is not
    ''' IsExist, or -1 when the start is past the last row or no such row follows. With rows 0 to 4
    ''' and only row 3 empty, a start of 1 gives 3 and a start of 4 gives -1.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        'intFirstListIndexで渡された位置以降の先頭の空行位置を調べる ListView Index返り
        Dim rvalue As Integer = -1
        Dim ii As Integer
        If intFirstListIndex <= Me.lstUser.Items.Count - 1 Then

            For ii = intFirstListIndex To Me.lstUser.Items.Count - 1

                If GetObject(GetObjectIndex(Me.lstUser.Items(ii))).IsExist = False Then
                    rvalue = ii
                    Exit For
                End If
            Next
        End If
        Return rvalue

    End Function

    ''' <summary>
    ''' Collects copies of the selected users that are IsEntry, skipping all others, and hands them
    ''' to the main view's user clipboard. A selection with no entries passes an empty collection.
    ''' The buttons are refreshed afterwards because the paste command depends on the clipboard
    ''' count.
    ''' </summary>
    Public Sub CopyProcess()

        Dim ii As Integer
        Dim objSrcData As CUserInfo             '操作対象のアドレス帳の要素オブジェクト
        Dim objList As New CUserInfoCollection

        '選択されたすべてのアイテムを取り出す
        For ii = 0 To Me.lstUser.SelectedItems.Count - 1
            objSrcData = SelectedObject(ii).Copy()

            '登録されているアドレスのみを返す
            If objSrcData.IsEntry Then objList.Add(objSrcData)
        Next

        '選択されたデータを複写する
        ' DVのClipBoardに複写する
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objList)
        'ボタンのEnabled設定
        SetButtonsEnabled()

    End Sub

    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub
#End Region
End Class
End Namespace
