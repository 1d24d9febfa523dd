' Lets the user browse and edit the device's group address slots in a list view. Each row maps
' back to a slot in the live group collection through its Tag. Edit, delete, copy and paste change
' that collection and set each slot's edit flag by comparing it with the baseline collection in
' DeviceDataB02. After each change, GetDataCount refreshes the entry counters, and
' SetButtonsEnabled uses those counters, the selection and the copy buffer to enable the buttons,
' context menu and main Edit menu. Load must run GetDataCount before DispListView, so the counters
' are set when the buttons are first evaluated.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AddressSetting
Public Class MfpGroupSetting
    Inherits AbstractMfpView

#Region "Const"

#End Region

#Region "Member variable"
    ''' <summary>
    ''' Number of empty slots in the whole collection, filled by GetDataCount. GetSelectedRowStatus
    ''' compares it with the number of registered rows selected.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Number of registered slots, filled by GetDataCount. When it is zero, SetButtonsEnabled
    ''' disables Find.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Copy buffer filled by the Copy button and read by Paste and the paste-enable checks. A new
    ''' copy replaces it, and pasting does not empty it.
    ''' </summary>
    Private myGroupAbbrCopyCollection As DataObjectV23.Device.Address.CGroupAbbrCollection

    Private myMessageBox As Library.CMessageBox

    ''' <summary>
    ''' Unit suffix for the count label. It is taken from the label's designer text at startup,
    ''' before DispEntryCount first overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    Private mySpltUnit As String
#End Region

#Region "Init Form"
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'コールは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        myInit()
    End Sub

    ''' <summary>
    ''' The unit texts must be read from lblGroupItemCount before any GetDataCount call. Otherwise
    ''' the label would already hold a count and the unit would be lost. The list handlers are
    ''' attached here in code, not with Handles clauses.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myGroupAbbrCopyCollection = New DataObjectV23.Device.Address.CGroupAbbrCollection()

        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' 起動時共通処理
        InitListView()

        myItemUnit = Space(1) & lblGroupItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        AddHandler lstGroup.MouseUp, AddressOf Me.lstGroup_MouseUp
        AddHandler lstGroup.KeyUp, AddressOf Me.lstGroup_KeyUp

        AddHandler lstGroup.DoubleClick, AddressOf Me.lstGroup_DoubleClick
    End Sub

    ''' <summary>
    ''' Sets the list style and context menu, then rebuilds the columns from the saved column
    ''' settings. DispListView and DispListViewItem rely on that column order.
    ''' </summary>
    Private Sub InitListView()
        Library.CFormUtility.SetListViewStyle(lstGroup, EditContextMenu, ctlIconList.Items, True)

        ' リスト項目復元
        Utility.CGroupAbbr.ResetListColumns(m_ParameterInfo.GroupAbbrListColumn, lstGroup)

    End Sub
#End Region

#Region "Display ListView"

    Private Function IsView(ByVal objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Maps an item number to display text. Item 0 is the status text for the edit flag. Any
    ''' unknown number gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objGroupAbbr.EditFlag)
            Case 1
                Return objGroupAbbr.DispGroupAbbrNo
            Case 2
                Return objGroupAbbr.Name
            Case 3
                ' Item 3 joins the member numbers, each padded with zeros to four digits. For
                ' example, a list of "5" and "123" becomes "0005, 0123". An empty member list
                ' gives "".
                Dim num As Integer
                Dim abbrnolist As String = ""
                If objGroupAbbr.AbbrNoList.Count > 0 Then
                    For num = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If abbrnolist <> "" Then
                            abbrnolist = abbrnolist & ", "
                        End If
                        abbrnolist = abbrnolist & objGroupAbbr.AbbrNoList(num).PadLeft(4, "0"c)
                    Next
                End If
                Return abbrnolist
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds every row from the live group collection. The sorter is removed first, so rows keep
    ''' collection order and the list index matches the slot order that paste and the "rows below"
    ''' counts depend on.
    ''' </summary>
    Public Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        With lstGroup
            ' ListView 表示更新中断
            .BeginUpdate()

            ' ListView クリア
            .Items.Clear()

            ' ソート解除
            .ListViewItemSorter = Nothing

            Dim num As Integer
            Dim li As ListViewItem
            Dim objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr

            For Each objGroupAbbr In m_DeviceInfo.DeviceData.Address.GroupAbbrCollection
                If IsView(objGroupAbbr) Then
                    ' Column 0's status text becomes the item text, so the sub-item loop starts at
                    ' column 1.
                    li = .Items.Add(GetItemData(objGroupAbbr, 0), Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objGroupAbbr))

                    With li
                        ' Only visible columns get a sub-item, so sub-item positions can differ
                        ' from column numbers. For example, with column 1 hidden, sub-item 1 holds
                        ' column 2's data. The in-place refresh methods rely on the same skipping.
                        For num = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                            ' 表示項目の場合のみ処理
                            If m_ParameterInfo.GroupAbbrListColumn(num).ColumnVisible Then
                                .SubItems.Add(GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(num).ItemNo))
                            End If
                        Next
                        ' オブジェクトインデックス設定
                        .Tag = CInt(objGroupAbbr.GroupAbbrNo) - 1

                    End With
                End If
            Next

            ' ListView 表示更新再開
            .EndUpdate()

            ' 選択アイテムがない場合は先頭アイテムを指定
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                ' Selects the first row after a rebuild, so the buttons always have a row to judge
                ' when the list is not empty.
                .Items.Item(0).Selected = True
            End If
        End With

        ' コマンドボタンの EnabledProperty 更新
        SetButtonsEnabled()

        ' The counters are refreshed after the buttons here, so this SetButtonsEnabled call uses
        ' the entry count from the previous count.
        GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes one row's icon and text in place from its slot. It writes the same sub-item
    ''' positions that DispListView created, so the columns must not change between the two calls.
    ''' </summary>
    Public Sub DispAbbrListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr = Me.GetObject(GetObjectIndex(objListViewItem))
        Dim num As Integer
        Dim intSubItemIndex As Integer
        With objListViewItem
            .ImageIndex = Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objGroupAbbr)
            With .SubItems
                intSubItemIndex = 0
                .Item(intSubItemIndex).Text = Me.GetItemData(objGroupAbbr, 0)
                For num = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                    If m_ParameterInfo.GroupAbbrListColumn(num).ColumnVisible Then
                        intSubItemIndex += 1
                        .Item(intSubItemIndex).Text = Me.GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(num).ItemNo)
                    End If

                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Indexed property over the live group collection. Assigning to it replaces the slot object in
    ''' the device data, which is how edits are stored.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV23.Device.Address.CGroupAbbr
        Get
            Return m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV23.Device.Address.CGroupAbbr)
            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal objListViewItem As ListViewItem) As Integer
        Return CInt(objListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when nothing is selected. The index counts among the selected rows, not
    ''' among all rows.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV23.Device.Address.CGroupAbbr
        Dim intIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intIndex < 0 Then
            Return Nothing
        End If
        Return Me.GetObject(intIndex)
    End Function

    ''' <summary>
    ''' Returns -1 when there is no selection. Otherwise it returns the collection index stored in
    ''' the Tag of the given selected row.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstGroup.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return Me.GetObjectIndex(lstGroup.SelectedItems(intSelectedIndex))
    End Function
#End Region

#Region "Form Event"
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    ''' <summary>
    ''' Starts the form with an empty copy buffer and fresh counters, then fills the list.
    ''' </summary>
    Private Sub MfpGroupSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myGroupAbbrCopyCollection = New DataObjectV23.Device.Address.CGroupAbbrCollection

        ' データ保存数をカウント
        GetDataCount()

        DispListView()
    End Sub
#End Region

#Region "Find"
    ''' <summary>
    ''' The search word is kept in the shared parameter info, so the next Find dialog opens with the
    ''' last word used.
    ''' </summary>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        ' ListView内のデータを検索する
        Dim frmFind As New Common.FFindKeyWord(m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, _
            lstGroup, m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.GroupAbbrListColumn), _
            m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.GroupAbbrListColumn), "")

        With frmFind
            .FindWord = m_ParameterInfo.FindKeyWord
            .ShowDialog()
            m_ParameterInfo.FindKeyWord = .FindWord

            .Dispose()
        End With
        ' The dialog may change the selection, so the buttons are re-evaluated afterwards.
        SetButtonsEnabled()
    End Sub
#End Region

#Region "Edit"
    ''' <summary>
    ''' Returns the baseline slot at the same index in DeviceDataB02. Editing compares the result
    ''' with it to decide the edit flag.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV23.Device.Address.CGroupAbbr
        Return m_DeviceInfo.DeviceDataB02.Address.GroupAbbrCollection(intIndex)
    End Function

    ''' <summary>
    ''' Edits the first selected slot. An empty slot first needs a registration mode from
    ''' FSelectMode. Both dialogs work on copies, and their result is stored only when the user
    ''' confirms.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim intIndex As Integer
        Dim bolStatusOK As Boolean
        intIndex = SelectedObjectIndex(0)
        bolStatusOK = GetObject(intIndex).IsExist()
        '空の項目を選択した場合（登録モード選択）
        If Not bolStatusOK Then
            Dim objSelFrm As New Setting.Address.Group.FSelectMode(m_ParameterInfo, m_DeviceInfo)
            With objSelFrm
                '登録モードの選択
                .EditGroupAbbr = Me.GetObject(intIndex).Copy()

                If .ShowDialog() = DialogResult.OK Then
                    ' The slot now holds the object from mode selection. If the edit dialog is
                    ' later cancelled and the slot still does not exist, the reset below clears
                    ' that choice.
                    Me.GetObject(intIndex) = .EditGroupAbbr
                    bolStatusOK = True
                End If
                .Dispose()
            End With
        End If

        If bolStatusOK Then
            ' 編集処理
            Dim frmEditEMail As New Setting.Address.Group.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
            With frmEditEMail
                ' The editor gets copies of the address list, the current group and the baseline.
                ' Cancelling therefore leaves the device data untouched.
                .AbbrCollection = m_DeviceInfo.DeviceData.Address.AbbrCollection.Copy
                .EditGroupAbbr = Me.GetObject(intIndex).Copy()
                .OriginalGroupAbbr = Me.GetOriginalInfo(intIndex).Copy()
                If .ShowDialog() = DialogResult.OK Then
                    ' If the edited group equals the baseline in DeviceDataB02, the baseline's
                    ' flag is restored, so editing back to the original clears the pending change.
                    ' Otherwise NoEditData becomes UpdateData and NonData becomes CreateData; any
                    ' other flag stays as the editor left it.
                    Dim intEditFlag As EEditFlag = Me.GetOriginalInfo(intIndex).EditFlag
                    ' For example, a slot whose baseline flag is NoEditData keeps NoEditData if
                    ' the user restores its old content, and becomes UpdateData if anything
                    ' differs.
                    If .EditGroupAbbr.Equals(Me.GetOriginalInfo(intIndex)) Then
                        .EditGroupAbbr.EditFlag = intEditFlag
                    Else
                        Select Case intEditFlag
                            Case EEditFlag.NoEditData
                                .EditGroupAbbr.EditFlag = EEditFlag.UpdateData
                            Case EEditFlag.NonData
                                .EditGroupAbbr.EditFlag = EEditFlag.CreateData
                        End Select
                    End If
                    Me.GetObject(intIndex) = .EditGroupAbbr

                    GetDataCount()

                    ' Only the selected row is redrawn, because editing changes one slot.
                    DispListViewItem(lstGroup.SelectedItems.Item(0))


                ElseIf Not Me.GetObject(intIndex).IsExist() Then
                    ' Clears a slot that was never registered, so an empty slot cancelled after
                    ' choosing a mode goes back to empty.
                    Me.GetObject(intIndex).SetDefault(False)
                End If
                ' コマンドボタンの EnabledProperty 更新
                SetButtonsEnabled()
                .Dispose()
                lstGroup.Focus()
            End With
        End If

        '単一編集画面の画面遷移を行うかどうか
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region

#Region "Display Control"
    ''' <summary>
    ''' Sets each command from the selection. With no selection everything is off. With one
    ''' registered row, Edit depends on its members, and Copy depends on enough empty slots. With
    ''' one empty row, Edit is on, and Paste depends on the buffer fitting below it. With several
    ''' rows, Edit requires that every row is an entry and that the first group's members are
    ''' usable.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim bolEnableEdit As Boolean
        Dim bolAllEdited As Boolean
        Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus

        ' 選択されているアイテムにてコマンドボタンの Enabled可否を設定する。
        With lstGroup
            Select Case .SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    SetEnabledPasteButton(False)

                Case 1
                    GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)

                    Dim objAbbr As DataObjectV23.Device.Address.CGroupAbbr = Me.SelectedObject(0)
                    If objAbbr.IsExist() Then
                        SetEnabledEditButton(bolEnableEdit)
                        SetEnabledDeleteButton(True)
                        SetEnabledCopyButton(IsExistRegistedData(objDataExist) And IsEmptyPastedData(objDataEmptyAll))
                        SetEnabledPasteButton(False)
                    Else
                        SetEnabledEditButton(True)
                        SetEnabledDeleteButton(False)
                        SetEnabledCopyButton(False)
                        SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                    End If
                Case Else
                    GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                    SetEnabledEditButton(bolAllEdited And bolEnableEdit)
                    SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
                    SetEnabledCopyButton(IsExistRegistedData(objDataExist) And IsEmptyPastedData(objDataEmptyAll))
                    SetEnabledPasteButton(False)

            End Select

            ' Find depends only on the registered count, not on the selection.
            If myEntryCount = 0 Then
                SetEnabledFindButton(False)
            Else
                SetEnabledFindButton(True)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Collects the selection statistics through ByRef outputs. Entry and exist counts cover the
    ''' selected rows. The empty-slot count covers every row from the first selected row to the end
    ''' of the list.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                   ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                   ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                   ByRef bolAllEdited As Boolean, _
                                   ByRef bolEnableEdit As Boolean)
        Dim num As Integer
        Dim intEditedCount As Integer = 0 ' 各レコード編集カウント
        Dim intExistCount As Integer = 0 ' 指定レコードまで/下のレコードに既登録数
        Dim intEditedUnderCount As Integer = 0 ' 指定レコード下の未登録数
        Dim objAbbr As DataObjectV23.Device.Address.CGroupAbbr

        For num = 0 To lstGroup.SelectedItems.Count - 1
            objAbbr = SelectedObject(num)

            ' 現在の削除数カウント
            If objAbbr.IsEntry Then
                intEditedCount += 1
            End If

            ' 現在の登録数カウント
            If objAbbr.IsExist() Then
                intExistCount += 1
            End If
        Next

        ' LimitOver means the registered rows selected would not fit in the empty slots. For
        ' example, three selected groups with only two empty slots disables Copy.
        If intExistCount > myEmptyCount Then
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intEditedCount = lstGroup.SelectedItems.Count Then
            ' すべて編集済
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' Counts the empty slots at or below the first selected row, because paste fills slots in
        ' list order from there.
        For num = lstGroup.SelectedIndices.Item(0) To lstGroup.Items.Count - 1
            objAbbr = GetObject(GetObjectIndex(lstGroup.Items.Item(num)))

            ' 現在の下の空数カウント
            If Not objAbbr.IsExist() Then
                intEditedUnderCount += 1
            End If
        Next

        ' For example, a buffer of three groups with only two empty slots below the selection
        ' gives LimitOver, and Paste is disabled.
        If myGroupAbbrCopyCollection.Count > intEditedUnderCount Then
            ' 下の空数を超えている
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' Editability is judged only from the first selected group.
        bolEnableEdit = isEnableEditGroup()

    End Sub

    ''' <summary>
    ''' Finds the member records of the first selected group and returns False if any of them fails
    ''' isAbbrView. With no address list, no members or no matching records, it returns True.
    ''' </summary>
    Private Function isEnableEditGroup() As Boolean
        Dim i As Integer
        Dim abbrCollection As DataObjectV23.Device.Address.CAbbrCollection = New DataObjectV23.Device.Address.CAbbrCollection
        Dim groupIndex As Integer = SelectedObjectIndex(0)
        Dim num As Integer = 0
        Dim tmpabbr As DataObjectV23.Device.Address.CAbbr

        If m_DeviceInfo.DeviceData.Address.AbbrCollection Is Nothing Then
            Return True
        End If

        If Me.GetObject(groupIndex).AbbrNoList.Count <> 0 Then
            ' 選択した行の短縮リストオブジェクトを構築
            For num = 0 To Me.GetObject(groupIndex).AbbrNoList.Count - 1

                ' Members are matched by exact string equality with AbbrNo, so "5" and "0005" do
                ' not match. Unmatched numbers are skipped, and only the first record with an
                ' equal number is taken.
                Dim abbrNo As String = Me.GetObject(groupIndex).AbbrNoList(num)
                For Each tmpabbr In m_DeviceInfo.DeviceData.Address.AbbrCollection
                    If abbrNo.Equals(tmpabbr.AbbrNo) Then
                        abbrCollection.Add(tmpabbr)
                        Exit For
                    End If
                Next
            Next
        Else
            Return True
        End If

        If abbrCollection.Count <> 0 Then
            For i = 0 To abbrCollection.Count - 1
                If Not Me.isAbbrView(abbrCollection(i)) Then
                    Return False  '編集不能にする
                End If
            Next
        Else
            Return True
        End If

        Return True
    End Function

    ''' <summary>
    ''' Only groups whose SendGroup is "Fax" are checked; every other value returns True. A
    ''' Monochrome-model group checks Ifax, IP address fax and SIP fax members. A Color-model group checks
    ''' only its Color-model members, and only for IP address fax and SIP fax.
    ''' </summary>
    Private Function isAbbrView(ByVal objAbbr As DataObjectV23.Device.Address.CAbbr) As Boolean
        Dim bolResult As Boolean
        Dim objSendMode As DataObjectV23.Device.Common.CEnumDefine.SendModeType
        ' The member's send mode is read once, but the group's SendGroup and target model come
        ' from the first selected group. With several rows selected, every member is judged
        ' against that group.
        objSendMode = objAbbr.WhatIsMySendMode()
        bolResult = True

        '任意に処理する
        Select Case Me.GetObject(SelectedObjectIndex(0)).SendGroup
            Case "Fax"
                If Me.GetObject(SelectedObjectIndex(0)).WhatIsMyTargetModel = TargetModelType.Monochrome Then
                    Select Case objSendMode
                        Case SendModeType.Ifax
                            If Not m_ParameterInfo.IsSupportIfax(m_DeviceInfo) Then
                                bolResult = False
                            End If
                        Case SendModeType.IPAddressFax
                            If Not m_ParameterInfo.IsSupportIPAddressFax(m_DeviceInfo) Then
                                bolResult = False
                            End If
                        Case SendModeType.SipFax
                            If Not m_ParameterInfo.IsSupportSipFax(m_DeviceInfo) Then
                                bolResult = False
                            End If
                    End Select
                ElseIf Me.GetObject(SelectedObjectIndex(0)).WhatIsMyTargetModel = TargetModelType.Color Then
                    Select Case objAbbr.WhatIsMyTargetModel
                        Case TargetModelType.Color
                            Select Case objSendMode
                                Case SendModeType.IPAddressFax
                                    If Not m_ParameterInfo.IsSupportIPAddressFax(m_DeviceInfo) Then
                                        bolResult = False
                                    End If
                                Case SendModeType.SipFax
                                    If Not m_ParameterInfo.IsSupportSipFax(m_DeviceInfo) Then
                                        bolResult = False
                                    End If
                            End Select
                    End Select
                End If

            Case ""
                Return bolResult
        End Select

        Return bolResult
    End Function

    ''' <summary>
    ''' Turns the exist status into a flag for Copy and Delete. Any other value returns False, the
    ''' Boolean default.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' LimitOver gives False. Any other value besides Normal also returns False.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' An empty copy buffer disables Paste whatever the slot count. Otherwise Paste requires
    ''' Normal, meaning the buffer fits in the empty slots below.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If myGroupAbbrCopyCollection.Count = 0 Then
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
    ''' Each setter keeps the form button, the context menu item and the main window's Edit menu
    ''' item in step.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmRemove.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        btnCopy_Acs.Enabled = bEnabled
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        btnPaste_Acs.Enabled = bEnabled
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        btnFind_AcsD.Enabled = bEnabled
        ctmSearch.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub
#End Region

#Region "Info Updating"
    ''' <summary>
    ''' Deletes every selected slot after confirmation. A second confirmation appears when any
    ''' selected group is linked from a program key. The search stops at the first link found.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            Dim num As Integer
            Dim objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr
            Dim bolMessage As Boolean

            bolMessage = False

            For num = 0 To lstGroup.SelectedItems.Count - 1
                objGroupAbbr = SelectedObject(num)
                bolMessage = Utility.CProgramKey.IsFoundLinkGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, objGroupAbbr.GroupAbbrNo)
                If bolMessage Then
                    Exit For
                End If
            Next

            If bolMessage Then
                If myMessageBox.ShowYesNoMsg("Message_DeleteGroup") = DialogResult.No Then
                    Return
                End If
            End If

            For num = 0 To lstGroup.SelectedItems.Count - 1
                objGroupAbbr = SelectedObject(num)
                With objGroupAbbr
                    ' Delete transitions: UpdateData and NoEditData become DeleteData; CreateData,
                    ' OnError and Duplicate become NonData; any other flag is left as it
                    ' is. SetDefault then clears the slot's content.
                    Select Case .EditFlag
                        Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData, DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData
                            .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteData
                        Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CreateData
                            .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                        Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Duplicate
                            .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                    End Select

                    ' SetDefault runs after the flag change. Group numbers are kept because
                    ' DispListViewItem still reads each slot through its Tag.
                    .SetDefault(False)

                    ' ボタン 1-16 から参照されているグループアドレスはグループアドレスの削除と連動して削除する。
                    Utility.CProgramKey.RemoveGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, _
                        .GroupAbbrNo)

                    ' Each row is redrawn through the same selected position, which relies on the
                    ' selection not changing during the loop.
                    DispListViewItem(lstGroup.SelectedItems.Item(num))
                End With
            Next

            GetDataCount()

            ' コマンドボタンの EnabledProperty 更新
            SetButtonsEnabled()

            ' Lets other views update after groups are deleted.
            m_ParameterInfo.UpdateListViewByDeleteGroupAbbr()
            lstGroup.Focus()

            '単一編集画面の画面遷移を行うかどうか
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub
#End Region

#Region "Double Click"

    ''' <summary>
    ''' PerformClick does nothing when the Edit button is disabled, so double-clicking a row that
    ''' cannot be edited does nothing. The context menu handlers below behave the same way.
    ''' </summary>
    Private Sub lstGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        btnEdit_AcsD.PerformClick()
        ' コマンドボタンの EnabledProperty 更新
        SetButtonsEnabled()

    End Sub
#End Region

#Region "Copy/Paste"
    ''' <summary>
    ''' Replaces the buffer with copies of the selected slots that are entries. Empty rows in the
    ''' selection are skipped, so the buffer can be smaller than the selection.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        Dim num As Integer
        Dim objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr

        ' Copy用の一時ストックをクリア
        myGroupAbbrCopyCollection = New DataObjectV23.Device.Address.CGroupAbbrCollection()

        For num = 0 To lstGroup.SelectedItems.Count - 1
            objGroupAbbr = SelectedObject(num).Copy
            If objGroupAbbr.IsEntry Then
                myGroupAbbrCopyCollection.Add(SelectedObject(num).Copy)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Pastes the buffered groups in buffer order into successive non-entry slots, starting at the
    ''' first selected row. For example, from row 2 with row 3 filled, a buffer of two goes into
    ''' rows 2 and 4.
    ''' </summary>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        Dim num As Integer
        Dim pasteListIndex As Integer
        Dim pasteObjectIndex As Integer
        Dim firstAbbrNo As String
        Dim firstListIndex As Integer

        If myGroupAbbrCopyCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Return
        End If

        With lstGroup
            firstListIndex = .SelectedIndices.Item(0)
        End With

        For num = 0 To myGroupAbbrCopyCollection.Count - 1
            pasteListIndex = SearchPasteItemByList(firstListIndex)
            ' When no free slot is left, the rest of the buffer is silently not pasted.
            If pasteListIndex < 0 Then
                Exit For
            End If

            With m_DeviceInfo.DeviceData.Address.GroupAbbrCollection
                pasteObjectIndex = GetObjectIndex(lstGroup.Items.Item(pasteListIndex))
                firstAbbrNo = .Item(pasteObjectIndex).GroupAbbrNo
                ' The target slot's own group number is put back on the pasted copy, so its Tag
                ' still points to the right index. The copy is marked CreateData as new data.
                .Item(pasteObjectIndex) = myGroupAbbrCopyCollection.Item(num).Copy()
                With .Item(pasteObjectIndex)
                    .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CreateData
                    .GroupAbbrNo = firstAbbrNo
                End With
            End With
            DispListViewItem(lstGroup.Items.Item(pasteListIndex))

            ' The search continues after the slot just filled, so no slot receives two groups.
            firstListIndex = pasteListIndex + 1
        Next


        GetDataCount()
        ' コマンドボタンの EnabledProperty 更新
        SetButtonsEnabled()
        lstGroup.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Redraws one row's icon and text from its slot, using the sub-item layout DispListView
    ''' created. It assumes the visible column set has not changed since the list was built.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr = Me.GetObject(GetObjectIndex(objListViewItem))
        Dim num As Integer
        Dim intSubItemIndex As Integer
        With objListViewItem
            .ImageIndex = Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objGroupAbbr)
            With .SubItems
                intSubItemIndex = 0
                .Item(intSubItemIndex).Text = Me.GetItemData(objGroupAbbr, 0)
                For num = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                    If m_ParameterInfo.GroupAbbrListColumn(num).ColumnVisible Then
                        intSubItemIndex += 1
                        .Item(intSubItemIndex).Text = Me.GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(num).ItemNo)
                    End If

                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Refreshes the text of every row in place, without clearing the list. Row order and selection
    ''' are kept.
    ''' </summary>
    Public Sub ReDispListView()
        Dim num As Integer
        With lstGroup
            If .Items.Count > 0 Then
                For num = 0 To .Items.Count - 1
                    DispListViewItem(.Items.Item(num))
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the list index of the first non-entry slot at or after the given row, or -1 when the
    ''' start is past the end or no such slot exists.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim num As Integer
        Dim intFoundListIndex As Integer = -1

        If intFirstListIndex <= lstGroup.Items.Count - 1 Then
            For num = intFirstListIndex To lstGroup.Items.Count - 1
                With GetObject(GetObjectIndex(lstGroup.Items.Item(num)))
                    If Not .IsEntry Then
                        intFoundListIndex = num
                        Exit For
                    End If
                End With
            Next
        End If

        Return intFoundListIndex
    End Function
#End Region

    ''' <summary>
    ''' Selection changes by mouse or keyboard re-evaluate the commands. The list's own selection
    ''' events are not used.
    ''' </summary>
    Private Sub lstGroup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' コマンドボタンの EnabledProperty 更新
        SetButtonsEnabled()
    End Sub

    Private Sub lstGroup_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' コマンドボタンの EnabledProperty 更新
        SetButtonsEnabled()

    End Sub

#Region "ListView and EditControl switch"
    ''' <summary>
    ''' DataCount fills the entry, empty and remaining counts through ByRef arguments. The remaining
    ''' count is not used here.
    ''' </summary>
    Public Sub GetDataCount()
        Dim intRemainingCount As Integer
        Utility.CGroupAbbr.DataCount(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, myEntryCount, myEmptyCount, intRemainingCount)
        DispEntryCount(myEntryCount)
    End Sub

    ''' <summary>
    ''' Shows "entries / total" followed by the unit. For example, 12 entries among 100 slots shows
    ''' "12 / 100" plus the saved unit text.
    ''' </summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        lblGroupItemCount.Text = intEntryCount.ToString() & mySpltUnit & m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count & myItemUnit
    End Sub
#End Region

#Region "Button Events"
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        btnCopy_Acs.PerformClick()

    End Sub

    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()

    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()

    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        btnPaste_Acs.PerformClick()

    End Sub

    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        btnFind_AcsD.PerformClick()

    End Sub

#End Region

End Class
End Namespace
