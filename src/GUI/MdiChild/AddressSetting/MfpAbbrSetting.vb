' Shows a device's speed-dial address entries in a filterable list view and lets the user edit,
' delete, copy, paste and search them. Each list row's Tag holds the index of its entry in the
' device's AbbrCollection, so every handler goes from the selected row to the entry object through
' that index. Edits are compared with the matching entry in DeviceDataB02, and the result decides
' the entry's EditFlag. After each change the handlers redraw the affected rows, recount entries
' and re-enable buttons in that order. The entry count and empty count shared in fields feed both
' the button rules and the public query methods.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library.CFormUtility
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Transfer
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace GUI.MdiChild.AddressSetting
Partial Public Class MfpAbbrSetting
    Inherits AbstractMfpView

    '============================================================================
    '　ユーザ定義 Event
    '============================================================================
    Public Event DataChanged()

    ''' <summary>
    ''' Count of empty slots in AbbrCollection, set by GetDataCount and compared with selected
    ''' registered rows in GetSelectedRowStatus; GetAllEmptyCount and GetLaterEmptyCount also return
    ''' it.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Count of registered entries, set by GetDataCount; SetButtonsEnabled turns the find button
    ''' off when it is zero.
    ''' </summary>
    Private myEntryCount As Integer
    Private myMessageBox As Library.CMessageBox
    Private myFilter As GUI.Common.CFilter
    ''' <summary>
    ''' Unit suffix for the count label, captured once from the label's design-time text before
    ''' DispEntryCount first overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between the entry count and the total in the count label.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Send modes offered by the filter; its last element also decides whether unregistered rows
    ''' are shown (see IsView).
    ''' </summary>
    Private mySendModeList() As String

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()
        ' Runs after InitializeComponent because it reads designer controls such as
        ' lblDialItemCount and clbSendModeFilter.
        myInit()
    End Sub

#Region "初期処理"
    ''' <summary>
    ''' Builds the helpers, fills the send-mode list and sets up the filter and list columns, then
    ''' wires the list and filter events.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New Library.CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)
        myFilter = New GUI.Common.CFilter(Me.clbSendModeFilter, Me.m_ParameterInfo)

        ' コントロールの Font チェック
        SetControlStyle(Me, ToolTip1)
        ' Attaches the shared edit context menu, whose items forward to the same button handlers
        ' as the buttons.
        SetResourceContext(Me, EditContextMenu)

        'sendModeList設定
        Utility.CAbbr.CreateSendModeList(Me.mySendModeList, Me.m_ParameterInfo, Me.m_DeviceInfo)

        ' The columns must exist before DispListView adds sub-items, because it adds one sub-item
        ' per visible column.
        InitListView()
        ' Needs mySendModeList filled on the line above, since the filter is built from that list.
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.SpeedDial)

        ' Taken from the label before DispEntryCount replaces its text, so the original
        ' design-time text stays available as the unit.
        myItemUnit = Space(1) & Me.lblDialItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        ' These handlers are added here rather than with Handles clauses. A filter change rebuilds
        ' the whole list, while mouse, key and double-click events on the list only refresh button
        ' states.
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
        AddHandler Me.lstDial.MouseUp, AddressOf lstDial_MouseUp
        AddHandler Me.lstDial.KeyUp, AddressOf lstDial_KeyUp
        AddHandler Me.lstDial.DoubleClick, AddressOf lstDial_DoubleClick
    End Sub

    ''' <summary>
    ''' Applies the common list view style, the icon list and the context menu, then builds columns
    ''' from AbbrListColumn, whose order and visibility DispListView and DispListViewItem rely on.
    ''' </summary>
    Private Sub InitListView()
        'リストビュースタイル設定
        Call SetListViewStyle(Me.lstDial, Me.EditContextMenu, Me.ctlIconList.Items, True)
        Utility.CAbbr.ResetListColumns(Me.m_ParameterInfo.AbbrListColumn, Me.lstDial)
    End Sub
#End Region

#Region "データ操作"
    ''' <summary>
    ''' Decides whether an entry passes the send-mode filter. A registered entry is tested by its
    ''' own send mode. Every other entry is tested by the last send mode in mySendModeList, so all
    ''' unregistered rows appear or hide together. For example, if that last mode is unchecked, only
    ''' registered entries whose mode is checked are listed.
    ''' </summary>
    Private Function IsView(ByVal objAbbr As CAbbr) As Boolean
        If objAbbr.IsEntry() Then
            Return Me.myFilter.IsCheckSendMode(objAbbr.SendConfiguration.AddressInfo.SendMode)
        Else
            Return Me.myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If
    End Function

    ''' <summary>
    ''' リストビュー項目データの取得
    ''' </summary>
    ''' <param name="objAbbr">1 レコードオブジェクト</param>
    ''' <param name="intItemNo">取得項目</param>
    ''' <returns>項目データ</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objAbbr As CAbbr, ByVal intItemNo As Integer) As String
        ' Maps a column item number to display text. Numbers 0 to 6 cover status, number, name,
        ' send mode, address, frequent use and search key, and any other number yields an empty
        ' string.
        Select Case intItemNo
            Case 0
                ' Item 0 is always the row's main text, so status is shown whatever the column
                ' settings say.
                Return Me.m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)

            Case 1
                Return objAbbr.DispAbbrNo

            Case 2
                Return objAbbr.Name

            Case 3
                Return Me.m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)

            Case 4
                Return Me.m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)

            Case 5
                Return Me.m_ParameterInfo.GetWellUse(objAbbr.WellUse)

            Case 6
                ' The search key is only shown for entries that exist, so empty slots leave this
                ' column blank even if a stored value remains.
                If objAbbr.IsExist() Then
                    Return Me.m_ParameterInfo.GetSearchKey(objAbbr.SearchKey)
                Else
                    Return ""
                End If

            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' リストビューの設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView(Optional ByVal blnImport As Boolean = False)
        ' Rebuilds the list from scratch in collection order, adding only entries that pass the
        ' filter. Each row's Tag stores its collection index. blnImport suppresses the default
        ' selection of the first row.
        Me.Cursor = Cursors.WaitCursor

        ' 整列順:パラメータ出力
        With Me.lstDial
            .BeginUpdate()
            .Items.Clear()
            ' Clearing the sorter keeps rows in collection order, which paste and
            ' GetSelectedRowStatus depend on when they walk rows below the selection.
            .ListViewItemSorter = Nothing

            Dim objListViewItem As ListViewItem
            ' Every entry in the collection is considered, so the number of rows equals the number
            ' of entries that pass IsView.
            For Each objAbbr As CAbbr In Me.m_DeviceInfo.DeviceData.Address.AbbrCollection
                If Me.IsView(objAbbr) Then
                    objListViewItem = .Items.Add(Me.GetItemData(objAbbr, 0), UCtlIconListAddress.GetImageIndex(objAbbr))
                    With objListViewItem
                        ' Column 0 is skipped because it is the main item text added above. Each
                        ' visible column adds one sub-item with its own ItemNo, so the sub-item
                        ' order follows the visible-column order.
                        For i As Integer = 1 To Me.m_ParameterInfo.AbbrListColumn.Count - 1
                            If Me.m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objAbbr, Me.m_ParameterInfo.AbbrListColumn(i).ItemNo))
                            End If
                        Next
                        ' The Tag is the entry's number minus one, so the entry numbered 5 is
                        ' found at AbbrCollection(4). This assumes the entry numbers run from 1 in
                        ' collection order.
                        .Tag = CInt(objAbbr.AbbrNo) - 1
                    End With
                End If
            Next objAbbr
            .EndUpdate()

            ' Selects the first row only when nothing is selected, so the edit buttons have a
            ' target. This is skipped for imports.
            If Not blnImport AndAlso .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If

        End With

        ' Reads myEntryCount as left by the previous GetDataCount. The Load handler calls
        ' GetDataCount first, so the value is set on first display.
        Me.SetButtonsEnabled()
        Me.GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' リストビュー項目データの設定
    ''' </summary>
    ''' <param name="objListViewItem">1 レコードオブジェクト</param>
    ''' <remarks>アドレス帳オブジェクトの更新は行わない</remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Refreshes one existing row in place from its collection entry without touching the
        ' entry. It walks the same visible-column loop as DispListView, so sub-item positions only
        ' line up while column visibility is unchanged since the row was built.
        Dim intSubItem As Int32

        With objListViewItem
            ' The entry is found through the row's Tag, so a refreshed row shows whatever now sits
            ' at that collection index.
            Dim objAbbr As CAbbr = Me.GetObject(Me.GetObjectIndex(objListViewItem))
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)
            With .SubItems
                intSubItem = 0
                .Item(intSubItem).Text = GetItemData(objAbbr, 0)

                For i As Integer = 1 To Me.m_ParameterInfo.AbbrListColumn.Count - 1
                    If Me.m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
                        intSubItem += 1
                        .Item(intSubItem).Text = Me.GetItemData(objAbbr, Me.m_ParameterInfo.AbbrListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub
#End Region

#Region "アドレス帳リスト操作"
    ''' <summary>
    ''' アドレス帳オブジェクトのプロパティ
    ''' </summary>
    ''' <param name="intObjectIndex">オブジェクト位置</param>
    ''' <value>アドレス帳オブジェクト</value>
    ''' <returns>アドレス帳オブジェクト</returns>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CAbbr
        Get
            ' Indexes AbbrCollection directly by a zero-based index, normally taken from a row
            ' Tag.
            Return Me.m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)
        End Get
        Set(ByVal value As CAbbr)
            ' The setter replaces the whole entry object in the collection. SingleEdit uses it to
            ' store the edited copy.
            Me.m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' アドレス帳オブジェクトのプロパティ
    ''' </summary>
    ''' <param name="objListViewItem">ListView選択位置</param>
    ''' <returns>アドレス帳オブジェクト</returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal objListViewItem As ListViewItem) As Integer
        ' Reads back the collection index stored in the row's Tag by DispListView.
        Return CInt(objListViewItem.Tag)
    End Function

    ''' <summary>
    ''' ListView選択項目のアドレス帳オブジェクトのプロパティ
    ''' </summary>
    ''' <param name="intSelectedIndex">ListView選択位置</param>
    ''' <returns>アドレス帳オブジェクト</returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CAbbr
        ' Returns Nothing when no row is selected. Otherwise the index must be below
        ' SelectedItems.Count.
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me.GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' ListView選択項目のオブジェクト項目位置プロパティ
    ''' </summary>
    ''' <param name="intSelectedIndex">ListView選択位置</param>
    ''' <returns>オブジェクト項目位置</returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 signals no selection. Callers such as SingleEdit call it only when one row is
        ' selected.
        If Me.lstDial.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return Me.GetObjectIndex(Me.lstDial.SelectedItems(intSelectedIndex))
        End If
    End Function
#End Region

#Region "イベント処理"
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    Private Sub MfpAbbrSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The count is computed before the list is built, so DispListView's button update sees a
        ' valid entry count.
        Call Me.GetDataCount()
        Call Me.DispListView()
    End Sub

    Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        ' Opens the find dialog on the list with columns 0 and 2 from AbbrListColumn. The last
        ' search word is carried in and stored back on m_ParameterInfo, so it persists between
        ' searches.
        Dim FForm As New GUI.Common.FFindKeyWord(Me.m_ParameterInfo.MessageBoxTitle, Me.m_ParameterInfo.HelpFolderPath, Me.lstDial, Me.m_ParameterInfo.GetFindColumn(0, Me.m_ParameterInfo.AbbrListColumn), Me.m_ParameterInfo.GetFindColumn(2, Me.m_ParameterInfo.AbbrListColumn), "")
        With FForm
            .FindWord = Me.m_ParameterInfo.FindKeyWord
            .ShowDialog()
            Me.m_ParameterInfo.FindKeyWord = .FindWord
            .Dispose()
        End With
        FForm = Nothing

        ' The dialog may change the selection in lstDial, so button states are recomputed
        ' afterwards.
        Call SetButtonsEnabled()
    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Zero selected rows shows an error. One row opens the full editor, and two or more open
        ' the bulk editor for frequent use and search key only.
        Select Case Me.lstDial.SelectedItems.Count
            Case 0
                Call Me.myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")

            Case 1
                Call Me.SingleEdit()

            Case Else
                Call Me.MultiEdit()
        End Select
    End Sub

#End Region

#Region "一括編集"
    ''' <summary>
    ''' 検索キーの変換
    ''' </summary>
    ''' <param name="strSearchKey">検索キー文字列</param>
    ''' <returns>変換検索キー</returns>
    ''' <remarks>多重定義格納値を変換する</remarks>
    Private Function ChangeSearchKey(ByVal strSearchKey As String) As String
        ' Turns an empty search key into the "NoSetting" marker. An unset key and a mixed
        ' selection therefore look the same to the bulk editor, and SetMultiData leaves the key
        ' alone in both cases.
        If strSearchKey = "" Then
            Return "NoSetting"
        Else
            Return strSearchKey
        End If
    End Function

    ''' <summary>
    ''' 複数項目の編集
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MultiEdit()
        ' Combines the selected entries' values. strWellUse becomes empty when the rows disagree.
        ' For example, with values True, True and False, the third row clears it, and the dialog
        ' opens with an indeterminate check box.
        Dim strWellUse As String = ""
        Dim strSearchKey As String = ""
        Dim intObjectIndex As Integer
        Dim FForm As GUI.Setting.Address.SpeedDial.FMultiEdit = Nothing

        For intSelectedIndex As Integer = 0 To Me.lstDial.SelectedItems.Count - 1
            intObjectIndex = Me.GetObjectIndex(Me.lstDial.SelectedItems(intSelectedIndex))
            With Me.m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)
                ' The first selected row seeds both values, and later rows can only clear them.
                If intSelectedIndex = 0 Then
                    strWellUse = .WellUse
                    strSearchKey = Me.ChangeSearchKey(.SearchKey)
                Else
                    ' Once cleared, strWellUse stays empty and no further CBool conversion is
                    ' done. Values are compared as Booleans, so different spellings of the same
                    ' Boolean count as equal.
                    If strWellUse <> "" AndAlso CBool(strWellUse) <> CBool(.WellUse) Then
                        strWellUse = ""
                    End If
                    If strSearchKey <> "NoSetting" AndAlso strSearchKey <> Me.ChangeSearchKey(.SearchKey) Then
                        strSearchKey = "NoSetting"
                    End If
                End If
            End With
        Next

        FForm = New GUI.Setting.Address.SpeedDial.FMultiEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
        With FForm
            .SearchKeyValue = strSearchKey
            ' An indeterminate check state tells SetMultiData not to write frequent use. Value
            ' True is only a placeholder the dialog needs.
            If strWellUse = "" Then
                .WellUseValue = True
                .WellUseCheckState = CheckState.Indeterminate
            Else
                .WellUseValue = CBool(strWellUse)
            End If

            ' Changes are applied only on OK. Cancel leaves the entries and their flags untouched.
            If .ShowDialog() = DialogResult.OK Then
                Call Me.SetMultiData(.SearchKeyValue, .WellUseValue, .WellUseCheckState)
            End If
        End With

        Call FForm.Dispose()
        FForm = Nothing

        Me.lstDial.Focus()

        ' The tree view is refreshed whether or not the dialog was confirmed.
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Returns the snapshot entry at the same index in DeviceDataB02. Edit flags are compared with
    ''' it.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CAbbr
        Return Me.m_DeviceInfo.DeviceDataB02.Address.AbbrCollection.Item(intIndex)
    End Function

    ''' <summary>
    ''' 複数項目へのデータの設定
    ''' </summary>
    ''' <param name="strSearchKey">検索キー情報</param>
    ''' <param name="bolWellUse">使用頻度情報</param>
    ''' <remarks></remarks>
    Private Sub SetMultiData(ByVal strSearchKey As String, ByVal bolWellUse As Boolean, ByVal enmWellUseState As System.Windows.Forms.CheckState)
        ' Writes the bulk-edit values into every selected entry. Each entry's flag is then
        ' recomputed against its snapshot, and its row is redrawn.
        Dim intObjectIndex As Integer
        Dim enmEditFlag As CEnumDefine.EEditFlag

        For intSelectedIndex As Integer = 0 To Me.lstDial.SelectedItems.Count - 1
            intObjectIndex = Me.GetObjectIndex(Me.lstDial.SelectedItems(intSelectedIndex))
            Dim obj As CAbbr = Me.m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)

            ' Frequent use is written only when the dialog box was left in a definite state, and
            ' it is stored as the string form of the Boolean.
            If enmWellUseState <> CheckState.Indeterminate Then
                obj.WellUse = CStr(bolWellUse)
            End If
            ' The "NoSetting" marker means keep each entry's own search key.
            If strSearchKey <> "NoSetting" Then
                obj.SearchKey = strSearchKey
            End If

            ' The flag is recomputed against the snapshot in DeviceDataB02. If the edit brings an
            ' entry back to equal its snapshot, the snapshot's flag is restored. Otherwise
            ' NoEditData becomes UpdateData and NonData becomes CreateData. Other flags stay unchanged.
            enmEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag
            If obj.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                obj.EditFlag = enmEditFlag
            Else
                Select Case enmEditFlag
                    Case CEnumDefine.EEditFlag.NoEditData
                        obj.EditFlag = CEnumDefine.EEditFlag.UpdateData
                    Case CEnumDefine.EEditFlag.NonData
                        obj.EditFlag = CEnumDefine.EEditFlag.CreateData
                End Select
            End If
            ' Redraws the same row, which is still selected. The selection therefore matches
            ' intSelectedIndex throughout the loop.
            Call Me.DispListViewItem(Me.lstDial.SelectedItems(intSelectedIndex))
        Next

        ' Buttons are not re-enabled here. MultiEdit is reached only through the edit button.
        Call Me.GetDataCount()

    End Sub
#End Region

#Region "単一編集"
    ''' <summary>
    ''' 単一項目の編集
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SingleEdit()
        ' Edits the single selected entry through a copy, so a cancelled dialog leaves the
        ' collection unchanged.
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(0)
        Dim bolIsExist As Boolean = Me.GetObject(intObjectIndex).IsExist()
        Dim objAbbr As CAbbr = Me.GetObject(intObjectIndex).Copy()

        ' An empty slot first needs a send mode chosen in FSelectMode. Cancelling there ends the
        ' edit without opening FSingleEdit.
        If Not bolIsExist Then
            Using FForm As New GUI.Setting.Address.SpeedDial.FSelectMode(Me.m_ParameterInfo, Me.m_DeviceInfo)
                With FForm
                    .EditAbbr = objAbbr
                    If .ShowDialog() = DialogResult.OK Then
                        objAbbr = .EditAbbr
                        bolIsExist = True
                    End If
                End With
            End Using
        End If

        If bolIsExist Then
            Using FForm As New GUI.Setting.Address.SpeedDial.FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
                With FForm
                    .EditAbbr = objAbbr
                    ' The editor also receives a copy of the snapshot entry, so it can compare
                    ' with the state before this session's edits without changing DeviceDataB02.
                    .OriginalAbbr = Me.GetOriginalInfo(intObjectIndex).Copy()
                    If .ShowDialog() = DialogResult.OK Then

                        ' The flag is set the same way SetMultiData sets it. Matching the snapshot
                        ' restores the snapshot's flag. Otherwise NoEditData becomes UpdateData,
                        ' NonData becomes CreateData, and any other flag is kept.
                        Dim enmEditFlag As CEnumDefine.EEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag
                        If .EditAbbr.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                            .EditAbbr.EditFlag = enmEditFlag
                        Else
                            Select Case enmEditFlag
                                Case CEnumDefine.EEditFlag.NoEditData
                                    .EditAbbr.EditFlag = CEnumDefine.EEditFlag.UpdateData
                                Case CEnumDefine.EEditFlag.NonData
                                    .EditAbbr.EditFlag = CEnumDefine.EEditFlag.CreateData
                            End Select
                        End If

                        'アドレス帳オブジェクト更新
                        Me.GetObject(intObjectIndex) = .EditAbbr
                        ' Counts are refreshed before the row is redrawn, so the label includes a
                        ' newly registered entry.
                        Call Me.GetDataCount()
                        'リストビュー項目更新
                        Call Me.DispListViewItem(Me.lstDial.SelectedItems(0))
                    End If
                    'コントロールの状態設定
                    Call Me.SetButtonsEnabled()
                    ' Button states, focus and the tree are refreshed even when the editor was
                    ' cancelled.
                    Me.lstDial.Focus()

                    Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
                End With
            End Using
        End If
    End Sub
#End Region

#Region "コントロールの設定"
    ''' <summary>
    ''' ボタンの状態変更
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' Sets the edit, delete, copy, paste and find controls for the current selection. Each
        ' setter also updates the matching context-menu item and main-menu item.
        Dim bolAllEdited As Boolean
        Dim bolEnableEdit As Boolean

        Dim enmDataAllEmpty As CParameterInfo.DataEmptyStatus
        Dim enmDataUnderEmpty As CParameterInfo.DataEmptyStatus
        Dim enmDataExist As CParameterInfo.DataExistStatus

        ' With no selection, every editing action is off. Only find depends on the entry count
        ' below.
        Select Case Me.lstDial.SelectedItems.Count
            Case 0
                '項目選択なしの場合
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledCopyButton(False)
                Me.SetEnabledPasteButton(False)
            Case 1
                '項目選択が１つだけの場合
                Call GetSelectedRowStatus(enmDataAllEmpty, enmDataUnderEmpty, enmDataExist, bolAllEdited, bolEnableEdit)
                ' Exactly one row is selected here, so SelectedObject(0) is not Nothing.
                Dim objData As CAbbr = Me.SelectedObject(0)

                Me.SetEnabledEditButton(bolEnableEdit)
                ' A registered entry can be deleted and copied but not pasted onto. An empty slot
                ' can only receive a paste, and only when the clipboard has entries that fit.
                If objData.IsExist() Then
                    '登録データの場合
                    Me.SetEnabledDeleteButton(True)
                    ' bolAllEdited is true only if the selected entry counts as an entry
                    ' (IsEntry).
                    Me.SetEnabledCopyButton(bolAllEdited)
                    Me.SetEnabledPasteButton(False)
                Else
                    '未登録データの場合
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledCopyButton(False)
                    Me.SetEnabledPasteButton(IsExistCopyData(enmDataUnderEmpty))
                End If
                objData = Nothing
            Case Else
                '項目選択が複数の場合
                Call GetSelectedRowStatus(enmDataAllEmpty, enmDataUnderEmpty, enmDataExist, bolAllEdited, bolEnableEdit)
                ' Bulk edit needs every selected entry to be an entry and to have an enabled send
                ' mode. Delete needs at least one existing entry among them. Paste is never
                ' offered for a multiple selection.
                Me.SetEnabledEditButton(bolAllEdited And bolEnableEdit)
                Me.SetEnabledDeleteButton(IsExistRegistedData(enmDataExist))
                Me.SetEnabledCopyButton(bolAllEdited)
                Me.SetEnabledPasteButton(False)
        End Select

        If Me.myEntryCount = 0 Then
            Me.SetEnabledFindButton(False)
        Else
            Me.SetEnabledFindButton(True)
        End If
    End Sub

    ''' <summary>
    ''' 選択状態から変更項目を判定する
    ''' </summary>
    ''' <param name="objDataEmptyAll">選択行以降の未登録項目位置</param>
    ''' <param name="objDataEmptyUnder">選択行以降の未登録項目位置</param>
    ''' <param name="objDataExist">登録データ存在状態</param>
    ''' <param name="bolAllEdited">選択行の編集状態</param>
    ''' <param name="bolEnableEdit">選択行の編集可能状態</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                    ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                    ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                    ByRef bolAllEdited As Boolean, _
                                    ByRef bolEnableEdit As Boolean)

        ' Scans the selection and returns five flags through ByRef parameters. intRegistCount
        ' counts existing entries, and intRegistModeCount counts entries. The third counter counts
        ' selected rows whose send mode IsEnableSendMode accepts.
        Dim intRegistModeCount As Integer = 0
        Dim intRegistCount As Integer = 0
        Dim intEmptyUnderCount As Integer = 0
        Dim intSendModeImpossibleCount As Integer = 0

        For intSelectedIndex As Integer = 0 To Me.lstDial.SelectedItems.Count - 1
            With Me.SelectedObject(intSelectedIndex)
                If .IsEntry() Then
                    intRegistModeCount += 1
                End If
                If .IsExist() Then
                    intRegistCount += 1
                End If
                If Me.m_ParameterInfo.IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, Me.m_DeviceInfo, Nothing) Then
                    intSendModeImpossibleCount += 1
                End If
            End With
        Next

        ' LimitOver when more existing entries are selected than there are empty slots in the
        ' whole collection. For example, 4 selected entries against 3 empty slots gives LimitOver.
        If intRegistCount > Me.myEmptyCount Then
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        If intRegistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' True only when every selected row counts as an entry. SetButtonsEnabled uses it for copy
        ' and bulk edit.
        If intRegistModeCount = Me.lstDial.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' Counts empty slots among the visible rows from the first selected row to the end of the
        ' list, so filtered-out rows are ignored. Paste fills only these rows.
        For intSelectedIndex As Integer = Me.lstDial.SelectedIndices(0) To Me.lstDial.Items.Count - 1
            If Not Me.GetObject(GetObjectIndex(Me.lstDial.Items(intSelectedIndex))).IsExist() Then
                intEmptyUnderCount += 1
            End If
        Next

        ' If the clipboard holds more entries than these empty rows, paste is reported as over the
        ' limit. For example, 5 clipboard entries against 3 empty rows below the selection gives
        ' LimitOver.
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr() > intEmptyUnderCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' Edit is allowed only when every selected row's send mode passed the check above.
        If intSendModeImpossibleCount = Me.lstDial.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If

    End Sub

    ''' <summary>
    ''' 項目削除に対する有効状態を取得する
    ''' </summary>
    ''' <param name="objDataExist">登録データ存在状態</param>
    ''' <returns>判定文字列</returns>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' Maps the existence status to whether delete is allowed: NoEntryData gives False and
        ' ExistEntryData gives True.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False

            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' ペーストに対する有効状態を取得する
    ''' </summary>
    ''' <param name="objDataEmpty">未選択項目位置</param>
    ''' <returns>判定文字列</returns>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' Maps the empty-slot status to a paste permission: LimitOver gives False and Normal gives
        ' True.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False

            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' コピー状態から有効状態を取得する
    ''' </summary>
    ''' <param name="objDataEmpty">未選択項目位置</param>
    ''' <returns>判定文字列</returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' An empty clipboard disables paste before the room check. Otherwise paste needs enough
        ' empty visible rows below the selection.
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr() = 0 Then
            Return False
        End If
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False

            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 項目編集ボタン状態の設定
    ''' </summary>
    ''' <param name="blnEnabled">ボタン状態</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Keeps the button, its context-menu item and the device view's main-menu item in step.
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 項目削除ボタン状態の設定
    ''' </summary>
    ''' <param name="bEnabled">ボタン状態</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' Delete has the same three controls as edit.
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 項目コピーボタン状態の設定
    ''' </summary>
    ''' <param name="bEnabled">ボタン状態</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Copy has the same three controls as edit.
        Me.btnCopy_Acs.Enabled = bEnabled
        Me.ctmCopy.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 項目ペーストボタン状態の設定
    ''' </summary>
    ''' <param name="bEnabled">ボタン状態</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ' Paste has the same three controls as edit.
        Me.btnPaste_Acs.Enabled = bEnabled
        Me.ctmPaste.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 項目検索ボタン状態の設定
    ''' </summary>
    ''' <param name="bEnabled">ボタン状態</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        ' Find has the same three controls as edit.
        Me.btnFind_AcsD.Enabled = bEnabled
        Me.ctmSearch.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub
#End Region

    ''' <summary>
    ''' Deletes the selected entries after a confirmation. A second confirmation is asked if any of
    ''' them is referenced by a group or program key. The slots are reset rather than removed, so
    ''' row count and Tags stay valid.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            Dim isGroupIncludedItem As Boolean = False
            ' The scan stops at the first linked entry, since one link is enough to need the extra
            ' question.
            For intSelectedIndex As Integer = 0 To Me.lstDial.SelectedItems.Count - 1
                With Me.SelectedObject(intSelectedIndex)
                    Dim isGroupContained As Boolean = Utility.CGroupAbbr.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, .AbbrNo)
                    Dim isProgramKeyContained As Boolean = Utility.CProgramKey.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .AbbrNo)
                    If (isGroupContained) Or (isProgramKeyContained) Then
                        isGroupIncludedItem = True
                        Exit For
                    End If
                End With
            Next
            If (isGroupIncludedItem) Then
                ' Answering No here cancels the whole delete, including entries with no links.
                If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAbbr") = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Dim objAbbr As CAbbr
            For intSelectedIndex As Integer = 0 To Me.lstDial.SelectedItems.Count - 1
                objAbbr = Me.SelectedObject(intSelectedIndex)
                With objAbbr
                    ' UpdateData and NoEditData rows become DeleteData. CreateData, OnError and Duplicate
                    ' rows go back to NonData. Rows with any other flag keep it.
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.UpdateData, CEnumDefine.EEditFlag.NoEditData
                            .EditFlag = CEnumDefine.EEditFlag.DeleteData
                        Case CEnumDefine.EEditFlag.CreateData
                            '登録済みを削除した場合は、未登録となる
                            .EditFlag = CEnumDefine.EEditFlag.NonData
                        Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.Duplicate
                            'ミーニング不正データを削除する前の状態にする
                            .EditFlag = CEnumDefine.EEditFlag.NonData
                    End Select
                    ' Resets the entry's contents while keeping the flag set above. References to
                    ' its number are then removed from groups and program keys.
                    .SetDefault(False)
                    ' Group links are removed with the program key collection passed as well, and
                    ' then program key links are removed directly.
                    Utility.CGroupAbbr.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, .AbbrNo, Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection)
                    Utility.CProgramKey.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .AbbrNo)
                End With

                ' The deleted row stays in the list as an empty slot and is redrawn at the same
                ' selection position.
                Call Me.DispListViewItem(Me.lstDial.SelectedItems(intSelectedIndex))
            Next

            Call Me.GetDataCount()
            Call Me.SetButtonsEnabled()
            Me.lstDial.Focus()
            ' Lets other views that show speed-dial links update after entries are cleared.
            Me.m_ParameterInfo.UpdateListViewByDeleteSpeedDial()
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Copies only selected rows that are entries, as independent copies, into the device view's
    ''' clipboard. Empty slots in the selection are skipped.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        Dim FromAbbrList As CAbbrCollection = New CAbbrCollection
        Dim ToAbbr As CAbbr
        For intSelectedIndex As Integer = 0 To Me.lstDial.SelectedItems.Count - 1
            ToAbbr = Me.SelectedObject(intSelectedIndex).Copy()
            If ToAbbr.IsEntry() Then
                FromAbbrList.Add(ToAbbr)
            End If
        Next
        Me.m_ParameterInfo.FDeviceView.ClipBoardCopyAbbr(FromAbbrList)
    End Sub

    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        ' Filters the clipboard down to entries this device can accept. If some were dropped, the
        ' user confirms before the rest are pasted.
        Dim FromAbbrList As CAbbrCollection = Utility.CAbbr.GetPasteEnableData(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, Me.m_ParameterInfo.FDeviceView.ClipBoardPasteAbbr, Me.m_DeviceInfo, Me.m_DeviceManagementInfo, Me.m_ParameterInfo)
        If FromAbbrList.Count <> Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr Then
            If Me.myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        ' Nothing is pasted when no clipboard entry fits, even after the user agreed.
        If FromAbbrList.Count = 0 Then Exit Sub

        ' Pasting starts at the first selected visible row and fills empty visible rows in list
        ' order. For example, if rows 3 and 5 are empty and row 4 is registered, two entries go to
        ' rows 3 and 5.
        Dim intListIndex As Integer = Me.lstDial.SelectedIndices(0)
        Dim intItemPast As Integer
        Dim intObjectIndex As Integer
        Dim AbbrNo As String 'ドラッグ元のAbbrNo情報を保存
        Dim strValidatorResult As String = ""
        Dim clipDeviceType As CDragData.ETransferDeviceType = Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceType
        For intSelectedIndex As Integer = 0 To FromAbbrList.Count - 1
            ' Stops when no empty visible row remains, so any remaining clipboard entries are not
            ' pasted.
            intItemPast = SearchPasteItemByList(intListIndex)
            If intItemPast < 0 Then
                Exit For
            End If
            With Me.m_DeviceInfo.DeviceData.Address.AbbrCollection

                intObjectIndex = GetObjectIndex(Me.lstDial.Items(intItemPast))
                ' The slot keeps its own entry number. The pasted copy takes it over, so the
                ' entry's number still matches its Tag index.
                AbbrNo = .Item(intObjectIndex).AbbrNo 'ドラッグ元のAbbrNo情報を保存


                .Item(intObjectIndex) = FromAbbrList(intSelectedIndex).Copy()
                With .Item(intObjectIndex)
                    ' Pasted entries always start as CreateData. Validation below can change this
                    ' to OnError.
                    .EditFlag = CEnumDefine.EEditFlag.CreateData
                    .AbbrNo = AbbrNo 'ドラッグ元のAbbrNoをドラッグ先にセット
                    ' When the device does not support the second fax line, fax entries have their
                    ' line cleared. Entries from a V31 clipboard device keep their line settings
                    ' when marked overseas; otherwise fax capability is also turned off.
                    If .WhatIsMySendMode() = CEnumDefine.SendModeType.FAX AndAlso Not Me.m_ParameterInfo.IsSupportFax2nd(Me.m_DeviceInfo, "") Then
                        If clipDeviceType = CDragData.ETransferDeviceType.V31 Then
                            If Not .FaxConfiguration.FaxCommonMode.IsOverseas Then
                                .FaxConfiguration.FaxCommonMode.IsFaxCapability = False
                                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        Else
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                        End If
                    End If
                End With

                ' An entry that fails validation is still pasted, but it is flagged OnError
                ' instead of CreateData.
                If Not Utility.CAbbr.Validator(.Item(intObjectIndex), strValidatorResult, "") Then
                    .Item(intObjectIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                End If
            End With

            Call Me.DispListViewItem(Me.lstDial.Items(intItemPast))
            ' The next search starts below the row just filled, so it is never filled twice.
            intListIndex = intItemPast + 1
        Next

        Call Me.GetDataCount()
        Call Me.SetButtonsEnabled()
        Me.lstDial.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Returns the list index of the first visible row at or after intFirstListIndex whose entry
    ''' does not exist, or -1 if there is none or the start lies past the end.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intItem As Integer = -1
        If intFirstListIndex <= Me.lstDial.Items.Count - 1 Then
            For intSearch As Integer = intFirstListIndex To Me.lstDial.Items.Count - 1
                With Me.GetObject(Me.GetObjectIndex(Me.lstDial.Items(intSearch)))
                    If Not .IsExist Then
                        intItem = intSearch
                        Exit For
                    End If
                End With
            Next
        End If
        Return intItem
    End Function

    ''' <summary>
    ''' Mouse and key releases may change the selection, so button states are recomputed.
    ''' </summary>
    Private Sub lstDial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstDial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstDial_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Double-click runs the same path as the edit button, including the zero-selection error.
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Recounts entries and empty slots across the whole collection, not only the filtered rows,
    ''' and then updates the label. The last argument is passed as 0.
    ''' </summary>
    Private Sub GetDataCount()
        Utility.CAbbr.DataCount(Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, Me.myEntryCount, Me.myEmptyCount, 0)
        Call DispEntryCount(Me.myEntryCount)
    End Sub

    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Shows the entry count against the collection size plus the unit. For example, 12 entries
        ' out of 100 slots shows "12 / 100" followed by the unit text.
        Me.lblDialItemCount.Text = _
            intEntryCount.ToString & Me.mySpltUnit & m_DeviceInfo.DeviceData.Address.AbbrCollection.Count & Me.myItemUnit
    End Sub

    ''' <summary>
    ''' The context-menu items forward to the buttons, so both paths share handlers and enabled
    ''' states.
    ''' </summary>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        Call Me.btnCopy_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Call Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Call Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Call Me.btnPaste_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        Call Me.btnFind_AcsD.PerformClick()
    End Sub

    '========================================================================================
    ' フィルタイベント
    '========================================================================================
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' The event args carry the new check state before the control applies it. The filter reads
        ' it from there, and the list is rebuilt right away.
        Me.myFilter.SetFilterItem(e)
        DispListView()
    End Sub

    ''' <summary>
    ''' Returns the empty-slot count from the last GetDataCount call.
    ''' </summary>
    Public Function GetAllEmptyCount() As Integer
        Return Me.myEmptyCount
    End Function

    ''' <summary>
    ''' With a selection, counts non-entries from the selected entry's collection index to the end
    ''' of the whole collection. Filtered-out slots are included, unlike the visible-row count in
    ''' GetSelectedRowStatus.
    ''' </summary>
    Public Function GetLaterEmptyCount() As Integer
        If Me.lstDial.SelectedItems.Count = 0 Then
            Return myEmptyCount
        Else
            Dim intEmpty As Integer = 0
            Dim intIndex As Integer = Me.SelectedObjectIndex(0)
            With m_DeviceInfo.DeviceData.Address
                For i As Integer = intIndex To .AbbrCollection.Count - 1
                    If Not .AbbrCollection(i).IsEntry Then
                        intEmpty += 1
                    End If
                Next
            End With
            Return intEmpty
        End If
    End Function

    ''' <summary>
    ''' Returns the selected entry's collection index, or 0 when nothing is selected.
    ''' </summary>
    Public Function GetSelectRow() As Integer
        If Me.lstDial.SelectedItems.Count = 0 Then
            Return 0
        Else
            Return Me.SelectedObjectIndex(0)
        End If
    End Function
    ''' <summary>
    ''' Returns the selected row's list index, which can differ from the collection index under a
    ''' filter. Returns -1 when nothing is selected.
    ''' </summary>
    Public Function GetFocusRow() As Integer
        If Me.lstDial.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return Me.lstDial.SelectedIndices(0)
        End If
    End Function
    ''' <summary>
    ''' Selects a row by list index. The index must be in range and is not checked here.
    ''' </summary>
    Public Sub SetFocusRow(ByVal intTargetRow As Integer)
        Me.lstDial.Items(intTargetRow).Selected = True
    End Sub

End Class
End Namespace
