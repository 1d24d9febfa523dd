' Lists the scan body-text entries held in the device's working ContentSettingList and lets the
' user edit them, delete them or choose the default one, recording each change as an edit flag on
' the entry. DispListView rebuilds every row and stores each entry's list index in the row Tag.
' The edit, delete and default handlers reach their entries through that Tag, change the data,
' redraw the affected rows, and then call SetButtonsEnabled and UpdateTree. The default entry
' number is cached in myDefaultContentNo by DispListView and read by the row text and button
' logic, so a full redraw must follow any change of the default. An edit's new flag is chosen by
' comparing it with the entry at the same index in DeviceDataB02.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.SubjectContext

Namespace GUI.MdiChild.AddressSetting

Public Class MfpTextSetting

    Inherits GUI.MdiChild.AbstractMfpView

#Region "Constructor"

    ''' <summary>
    ''' Positions of the state icons in imgState, which InitListView attaches to the list;
    ''' GetImageIndex returns one of these three.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Snapshot of the e-mail ContentNo taken at the start of every DispListView; GetItemData and
    ''' SetButtonsEnabled compare entries against it, so it is stale until the next full redraw.
    ''' </summary>
    Private myDefaultContentNo As String

    Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()

        ' Runs after InitializeComponent because it styles and wires controls that only exist once
        ' the designer code has built them.
        myInit()
    End Sub

#End Region

#Region " Initialize "

    Private Sub myInit()
        ' メッセージボックス
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'スタイルの設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

        CFormUtility.SetResourceContext(Me, EditContextMenu)

        '一覧の初期化
        InitListView()

        ' All three handlers end by refreshing button state, so selection changes by mouse or
        ' keyboard keep the buttons and menus in step with the list.
        AddHandler Me.lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler Me.lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler Me.lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub

    Private Sub InitListView()
        CFormUtility.SetListViewStyle(Me.lstTitle, EditContextMenu, Me.imgState, True)

        ' Builds the columns from ContentListColumn; DispListView and DispListViewItem later walk
        ' the same collection, so the column order here fixes which sub-item holds which value.
        CSubjectContent.ResetListColumns(m_ParameterInfo.ContentListColumn, Me.lstTitle)

    End Sub

#End Region

#Region " Content Setting "

    ''' <summary>
    ''' 本文の情報を一覧に表示する文字列にして取得します。
    ''' </summary>
    ''' <param name="objContentSetting">本文の情報</param>
    Private Function GetItemData(ByVal objContentSetting As CContentSetting, ByVal intItemNo As Integer) As String

        ' intItemNo is a column's ItemNo, not its screen position: 0 gives the status text, 1 the
        ' number, 2 the text, and anything else an empty string.
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objContentSetting.EditFlag)
            Case 1
                ' The number is padded to two digits and followed by a marker, so ContentNo "3"
                ' shows as "03*" when it is the default and "03 " otherwise; PadLeft never
                ' shortens a longer number.
                Dim contentNo As String = objContentSetting.ContentNo.PadLeft(2, "0"c)
                If (objContentSetting.IsDefault(myDefaultContentNo)) Then
                    contentNo &= "*"
                Else
                    contentNo &= Space(1)
                End If
                Return contentNo
            Case 2
                Return objContentSetting.Content
            Case Else
                Return ("")
        End Select

    End Function

    Private Function GetImageIndex(ByVal objContentSetting As CContentSetting) As Integer
        With objContentSetting
            ' DeleteData and NonData decide the icon whatever IsEntry says. For other flags, IsEntry
            ' chooses between the registered and empty icons.
            Select Case .EditFlag
                Case EEditFlag.NonData
                    Return (IMAGE_INDEX_NO_ENTRY)
                Case EEditFlag.DeleteData
                    Return (IMAGE_INDEX_DELETE)
                Case Else
                    Select Case .IsEntry
                        Case True
                            Return (IMAGE_INDEX_REGISTED)
                        Case Else
                            Return (IMAGE_INDEX_NO_ENTRY)
                    End Select
            End Select
        End With
    End Function

#End Region

#Region " Display methods "

    Private Sub DispListView()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Read before the rows are built so every row's "*" marker reflects the current default.
        myDefaultContentNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo
        With Me.lstTitle
            .BeginUpdate()
            .Items.Clear()

            ' これを設定しないと、すぐ上のインデックスでソートされてしまう（ClearしてもIndexが残ってるため）
            .ListViewItemSorter = Nothing

            For Each objContentSetting As CContentSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList
                ' The first column always shows the status, whatever ContentListColumn(0) says;
                ' only entries 1 and up of ContentListColumn are checked for visibility.
                With .Items.Add(GetItemData(objContentSetting, 0), GetImageIndex(objContentSetting))
                    For intSubItemNo As Integer = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                        If (m_ParameterInfo.ContentListColumn(intSubItemNo).ColumnVisible) = True Then
                            ' Sub-items are appended only for visible columns, so a hidden column
                            ' shifts every later value one position left.
                            .SubItems.Add(GetItemData(objContentSetting, m_ParameterInfo.ContentListColumn(intSubItemNo).ItemNo))
                        End If
                    Next
                    ' Row-to-data link used by GetObjectIndex: ContentNo n is assumed to sit at
                    ' list index n-1, so ContentNo "3" gives Tag 2; CInt throws if ContentNo is
                    ' not numeric.
                    .Tag = CInt(objContentSetting.ContentNo) - 1  ' ListView上のインデックスを設定
                End With
            Next
            .EndUpdate()

            ' Items.Clear leaves nothing selected, so this always selects the first row when the
            ' list has any rows.
            If (.Items.Count > 0) AndAlso (.SelectedItems.Count = 0) Then
                .Items(0).Selected = True
            End If
        End With

        SetButtonsEnabled()

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Refreshes an existing row in place instead of rebuilding the list, which keeps the
        ' current selection and scroll position.
        With Me(GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = GetImageIndex(Me(GetObjectIndex(objListViewItem)))
                With .SubItems
                    Dim intColumnIndex As Integer = 0
                    .Item(intColumnIndex).Text = GetItemData(Me(GetObjectIndex(objListViewItem)), 0) '状態

                    For intSubItemNo As Integer = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                        'カラムが表示されていない場合はスキップする
                        If (m_ParameterInfo.ContentListColumn(intSubItemNo).ColumnVisible) = True Then
                            ' The column counter advances only for visible columns, matching the
                            ' order in which DispListView added the sub-items.
                            intColumnIndex += 1
                            .Item(intColumnIndex).Text = GetItemData(Me(GetObjectIndex(objListViewItem)), m_ParameterInfo.ContentListColumn(intSubItemNo).ItemNo)
                        End If
                    Next
                End With
            End With
        End With
    End Sub

#End Region

#Region " ListView Methods "

    ''' <summary>
    ''' オブジェクトのインデックスに対応する CContentSetting オブジェクトを返します。
    ''' </summary>
    Default Friend Property [GetObject](ByVal intObjectIndex As Integer) As CContentSetting
        Get
            ' Default property, so Me(i) elsewhere in this class reads or replaces entry i of the
            ' working list directly.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex)
        End Get
        Set(ByVal Value As CContentSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' list view 上のアイテムからContentSettingのインデックスを取得します。
    ''' </summary>
    Private Function GetObjectIndex(ByVal objListViewItem As ListViewItem) As Integer
        Return (CInt(objListViewItem.Tag))
    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within the selection, not within the list; the result is
    ''' Nothing when nothing is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CContentSetting
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        End If
        Return Me.GetObject(intObjectIndex)
    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If (Me.lstTitle.SelectedItems.Count = 0) Then
            Return (-1)
        End If
        ' An index past the end of SelectedItems throws, so callers stay within
        ' SelectedItems.Count.
        Return (GetObjectIndex(Me.lstTitle.SelectedItems(intSelectedIndex)))
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The first fill of the list, which also sets myDefaultContentNo and the initial button
        ' state.
        DispListView()

    End Sub

#End Region

#Region " Set Enabled "

    Public Sub SetButtonsEnabled()
        ' With one selection, Edit is on, Default is on unless the entry is already the default,
        ' and Delete follows IsExist. With several selections, Edit and Default are off and Delete
        ' keeps whatever state it last had.
        Select Case lstTitle.SelectedItems.Count

            Case 0
                ' 何も選択されていない

                '削除、編集を無効にする。
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)

            Case 1
                ' 一つ選択されている
                Dim objSelectedContent As CContentSetting = SelectedObject(0)

                SetEnabledEditButton(True)

                '既にデフォルトになっていない場合、デフォルト設定を有効にする
                SetEnabledDefaultSettingButton(Not objSelectedContent.IsDefault(myDefaultContentNo))

                If objSelectedContent.IsExist = True Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If

            Case Else
                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)

        End Select
    End Sub

    ''' <summary>
    '''  「編集」ボタン、「編集」メニューの有効/無効を設定します
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each of these setters changes three controls together: the form button, the context menu
        ' item and the matching menu item on FDeviceView.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    '''  「削除」ボタン、「削除」メニューの有効/無効を設定します
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    '''  「デフォルト設定」ボタン、「デフォルト設定」メニューの有効/無効を設定します
    ''' </summary>
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        btnDefaultSetting_Acs.Enabled = bEnabled
        ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

#End Region

#Region "lstTitle_Events"
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick raises Click only when the button can be selected, so double-clicking does
        ' nothing while Edit is disabled.
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region

#Region "menu_click"

    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Context menu items only forward to the buttons, so each action's logic lives in one
        ' button handler.
        Me.btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub
    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        Me.btnDefaultSetting_Acs.PerformClick()
    End Sub

    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            ' Works on every selected row; a later DispListViewItem call keeps the selection, so
            ' intLoopIndex still points at the same row.
            For intLoopIndex As Integer = 0 To Me.lstTitle.SelectedItems.Count - 1
                With Me.SelectedObject(intLoopIndex)
                    ' An entry that exists on the device is marked DeleteData. An entry that was only
                    ' added locally goes back to NonData. DeleteData and NonData stay as they are.
                    Select Case .EditFlag
                        Case EEditFlag.UpdateData, EEditFlag.NoEditData
                            .EditFlag = EEditFlag.DeleteData
                        Case EEditFlag.CreateData
                            .EditFlag = EEditFlag.NonData
                        Case EEditFlag.Duplicate, EEditFlag.OnError
                            .EditFlag = EEditFlag.NonData
                    End Select
                    ' Called for every deleted entry, whatever its previous flag was.
                    .SetDefault(False)
                End With

                ' Redraws only this row, so the status text and icon show the new flag.
                DispListViewItem(Me.lstTitle.SelectedItems(intLoopIndex))
            Next

            Me.SetButtonsEnabled()

            '一覧にフォーカスを設定する。
            Me.lstTitle.Focus()

            ' Runs after every confirmed delete; when the user answers No, nothing changes and the
            ' tree is not updated.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' The position is saved first because DispListView clears the list and always reselects
        ' row 0.
        Dim index As Integer = Me.lstTitle.SelectedIndices(0) '選択起動を取得

        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            ' Reads the number column as displayed; the button is only enabled for a non-default
            ' row, so the text ends in a space, e.g. "03 " gives 3 and is stored as "3".
            .ContentNo = CInt(Me.lstTitle.SelectedItems(0).SubItems(1).Text).ToString
        End With

        '再描画を行う
        DispListView()

        '選択起動を設定
        With Me.lstTitle
            .SelectedItems.Clear()
            ' Restores the saved position; this relies on the redraw keeping the list order, which
            ' it does because rows follow ContentSettingList.
            .Items.Item(index).Selected = True
        End With

        Me.SetButtonsEnabled()

        '一覧にフォーカスを設定する。
        Me.lstTitle.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CContentSetting
        ' Returns the entry at the same index in DeviceDataB02, the baseline that
        ' btnEdit_AcsD_Click compares an edit against to choose its flag.
        Return (m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(intIndex))
    End Function


    ''' <summary>
    ''' 「編集」ボタンをクリックした時の処理
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' The dialog only works on the Copy() results given to it, so nothing in the working data
        ' changes unless the user clicks OK and the text is copied back below.
        Dim obj As New FContentEdit(m_ParameterInfo, m_DeviceInfo, DefDevicePermanentSetting_Scan.ContentInfoList.ContentInfo.Content)
        '対象のcontentのindex番号を取得
        Dim intOjectIndex As Integer = SelectedObjectIndex(0)
        With obj
            .EditIndex = intOjectIndex
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
        End With
        '選択しているインデックスの名称を編集
        If obj.ShowDialog() = DialogResult.OK Then
            With Me(intOjectIndex)
                '元データを取得する
                Dim enmOriginalEditFlag As EEditFlag = GetOriginalInfo(intOjectIndex).EditFlag
                ' If the edited text matches the copy in DeviceDataB02, the original flag comes
                ' back, so undoing an edit returns the entry to its unchanged state. Otherwise
                ' NoEditData becomes UpdateData and NonData becomes CreateData, and other flags stay as they
                ' are.
                If obj.EditScan.ContentSettingList(intOjectIndex).Content.Equals(GetOriginalInfo(intOjectIndex).Content) = True Then
                    .EditFlag = enmOriginalEditFlag
                Else
                    Select Case enmOriginalEditFlag
                        Case EEditFlag.NoEditData
                            .EditFlag = EEditFlag.UpdateData
                        Case EEditFlag.NonData
                            .EditFlag = EEditFlag.CreateData
                        Case Else
                    End Select
                End If
                ' Only Content is taken from the dialog's copy. Setting IsEntry to True makes
                ' GetImageIndex show the registered icon unless the flag is DeleteData or NonData,
                ' for example NonData edited into CreateData.
                .Content = obj.EditScan.ContentSettingList(intOjectIndex).Content
                .IsEntry = True
            End With
            ' Redraws only the edited row; the selection is unchanged because the list was not
            ' rebuilt.
            DispListViewItem(Me.lstTitle.SelectedItems(0))
        End If

        Me.SetButtonsEnabled()

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its result has been read.
        obj.Dispose()
        obj = Nothing

        '一覧にフォーカスを設定する。
        Me.lstTitle.Focus()

        ' Runs even when the dialog was cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region
End Class
End Namespace
