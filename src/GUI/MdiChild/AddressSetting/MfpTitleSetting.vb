' Lists the device's scan subject title entries from the in-memory SubjectSettingList in a
' ListView, and lets the user edit a title, mark entries for deletion and pick the default email
' subject. The form loads by building the whole list. Each action changes the shared device data,
' redraws the affected rows or the whole list, recomputes which buttons and menu items are
' enabled, and passes the device to UpdateTree. Each row's Tag holds its list index, which is how
' a selected row maps back to its entry. Edit flags are compared against a baseline copy in
' DeviceDataB02 to decide whether an entry counts as created, updated, deleted or unchanged.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility

Namespace GUI.MdiChild.AddressSetting
    Public Class MfpTitleSetting
        Inherits AbstractMfpView

        ''' <summary>
        ''' Indices into the imgState image list shown beside each row. GetImageIndex picks one from
        ''' the entry's edit flag and IsEntry.
        ''' </summary>
        Private Const IMAGE_INDEX_REGISTED As Integer = 0
        Private Const IMAGE_INDEX_DELETE As Integer = 1
        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

        Private myMessageBox As CMessageBox
        ''' <summary>
        ''' Subject number of the current default email subject, read again on every DispListView
        ''' call. GetItemData and SetButtonsEnabled compare entries against it, so it only reflects
        ''' a new default after the list is rebuilt.
        ''' </summary>
        Private myDefaultSubjectNo As String

        Public Sub New(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            InitializeComponent()
            ' myInit uses controls that InitializeComponent creates, so it must run after it.
            myInit()

        End Sub

#Region " Constant予定 ＆ 内部変数 "

#End Region

#Region " 初期処理 "

        Private Sub myInit()
            ' The message box takes its title from the parameter info and is used later for the
            ' delete confirmation.
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
            CFormUtility.SetControlStyle(Me, ToolTip1)
            CFormUtility.SetResourceContext(Me, EditContextMenu)
            InitListView()
            ' Selection can change by mouse or by keyboard, so both release events recompute the
            ' enabled state of the buttons and menu items.
            AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
            AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
            AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
        End Sub

#End Region

#Region " 物理型 "

#End Region

#Region " 抽象型実体化 "

#End Region

#Region " 公開型 "
#End Region

#Region " 内部型"

#End Region

#Region " 内部メソッド "

#Region " ListViewコントロールの初期化 "

        Private Sub InitListView()
            CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)

            ' Columns are reset from SubjectListColumn, the same list that DispListView and
            ' DispListViewItem walk when they fill subitems.
            CSubjectContent.ResetListColumns(m_ParameterInfo.SubjectListColumn, lstTitle)
        End Sub

#End Region

#Region " 項目データの取得 "

        ''' <summary>
        ''' Returns the text for one column of an entry, chosen by the column's ItemNo. Any number
        ''' other than 0, 1 or 2 gives an empty string.
        ''' </summary>
        Private Function GetItemData(ByVal objSubjectSetting As CSubjectSetting, ByVal intItemNo As Integer) As String
            Select Case intItemNo
                Case 0 'Status
                    Return m_ParameterInfo.GetStatusMessage(objSubjectSetting.EditFlag)

                Case 1 '作成タイトル
                    ' Subject number "3" becomes "03", then "03*" if it is the default or "03 "
                    ' otherwise. A two-digit number such as "12" is not padded. The trailing
                    ' marker keeps one- and two-digit numbers the same width.
                    Dim strTmp As String = objSubjectSetting.SubjectNo.PadLeft(2, "0"c)

                    If objSubjectSetting.IsDefault(myDefaultSubjectNo) = True Then
                        strTmp += "*"
                    Else
                        strTmp += Space(1)
                    End If

                    Return strTmp
                Case 2 'タイトル
                    Return objSubjectSetting.SubjectTitle

                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' NonData and DeleteData flags override IsEntry. Other flags follow IsEntry.
        ''' </summary>
        Private Function GetImageIndex(ByVal objSubjectSetting As CSubjectSetting) As Integer
            ' Starts as no-entry, so any path that sets nothing still shows the no-entry image.
            Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

            Select Case objSubjectSetting.EditFlag
                Case EEditFlag.NonData
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.DeleteData
                    intImageIndex = IMAGE_INDEX_DELETE
                Case Else
                    With objSubjectSetting
                        ' Select Case True runs the first case whose expression is True. An entry
                        ' with IsEntry False therefore gets the no-entry image, and one with
                        ' IsEntry True gets the registered image.
                        Select Case True
                            Case Not .IsEntry
                                intImageIndex = IMAGE_INDEX_NO_ENTRY
                            Case .IsEntry
                                intImageIndex = IMAGE_INDEX_REGISTED
                        End Select
                    End With
            End Select

            Return intImageIndex
        End Function

#End Region

#Region " ListViewに項目を表示 "

        ''' <summary>
        ''' Rebuilds all rows from SubjectSettingList. It selects the first row when nothing is
        ''' selected and recomputes the button states at the end.
        ''' </summary>
        Private Sub DispListView()
            Me.Cursor = Cursors.WaitCursor

            ' Read before the rows are built so that the default marker in the number column and
            ' the default button match the current setting.
            myDefaultSubjectNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo

            Dim intSubItemLoopNo As Integer
            With Me.lstTitle
                .BeginUpdate()
                .Items.Clear()
                ' Removing the sorter keeps the rows in list order while they are added.
                .ListViewItemSorter = Nothing

                Dim objLVI As ListViewItem
                For Each objSubjectSetting As CSubjectSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList
                    objLVI = .Items.Add(GetItemData(objSubjectSetting, 0), GetImageIndex(objSubjectSetting))
                    With objLVI
                        ' Column 0 is the item's own text, so subitems start at column 1, and
                        ' invisible columns add no subitem. DispListViewItem must count visible
                        ' columns the same way to reach the same subitems.
                        For intSubItemLoopNo = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                            If m_ParameterInfo.SubjectListColumn(intSubItemLoopNo).ColumnVisible = True Then
                                .SubItems.Add(GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn(intSubItemLoopNo).ItemNo))
                            End If
                        Next

                        ' The tag maps the row back to SubjectSettingList on the basis that
                        ' subject number n sits at index n minus 1, so SubjectNo "3" gives tag 2.
                        ' A SubjectNo that is not numeric makes CInt throw.
                        .Tag = CInt(objSubjectSetting.SubjectNo) - 1
                    End With
                Next

                .EndUpdate()

                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End With

            SetButtonsEnabled()

            Me.Cursor = Cursors.Default
        End Sub

        ''' <summary>
        ''' Rewrites the image and texts of an existing row in place from its entry, so the
        ''' selection and row order are unchanged.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim intSubItemLoopNo As Integer
            Dim intSubItemIndex As Integer
            Dim objSubjectSetting As CSubjectSetting = Me.GetObject(Me.GetObjectIndex(objListViewItem))

            With objListViewItem
                .ImageIndex = Me.GetImageIndex(objSubjectSetting)
                With .SubItems
                    ' Index 0 is the row's own text. intSubItemIndex advances only for visible
                    ' columns, which matches the layout DispListView created.
                    intSubItemIndex = 0
                    .Item(intSubItemIndex).Text = GetItemData(objSubjectSetting, 0)

                    For intSubItemLoopNo = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                        If m_ParameterInfo.SubjectListColumn(intSubItemLoopNo).ColumnVisible = True Then
                            intSubItemIndex += 1
                            .Item(intSubItemIndex).Text = Me.GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn(intSubItemLoopNo).ItemNo)
                        End If
                    Next
                End With
            End With
        End Sub

#End Region

#Region " オブジェクトの獲得 "

        ''' <summary>
        ''' Default indexed property that reads or replaces an entry of the live SubjectSettingList
        ''' by list index, which is the value stored in each row's Tag.
        ''' </summary>
        Default Friend Property [GetObject](ByVal intObjectIndex As Integer) As CSubjectSetting
            Get
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex)
            End Get
            Set(ByVal Value As CSubjectSetting)
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex) = Value
            End Set
        End Property

        Private Function GetObjectIndex(ByVal objListViewItem As ListViewItem) As Integer
            Return CInt(objListViewItem.Tag)
        End Function

        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CSubjectSetting
            Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
            If intObjectIndex < 0 Then Return Nothing

            Return [GetObject](intObjectIndex)
        End Function

        ''' <summary>
        ''' Returns -1 when no row is selected, and SelectedObject then returns Nothing. Otherwise
        ''' the index comes from the tag of the given selected row, so intSelectedIndex must be
        ''' below the selection count.
        ''' </summary>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            If lstTitle.SelectedItems.Count = 0 Then Return -1

            Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
        End Function

#End Region

#End Region

#Region " イベントプロシージャー "

        Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        End Sub

        Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            DispListView()
        End Sub

#Region " ListView "

        ''' <summary>
        ''' With one row selected, edit is enabled, default is enabled unless the entry is already
        ''' the default, and delete is enabled only when IsExist is True. With several rows
        ''' selected, edit and default are disabled and the delete controls keep the state they
        ''' already had.
        ''' </summary>
        Public Sub SetButtonsEnabled()
            Select Case lstTitle.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledDefaultSettingButton(False)
                Case 1
                    Dim objSubjectSetting As CSubjectSetting = SelectedObject(0)
                    SetEnabledEditButton(True)
                    SetEnabledDefaultSettingButton(Not objSubjectSetting.IsDefault(myDefaultSubjectNo))

                    If objSubjectSetting.IsExist = True Then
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
        ''' Each setter keeps the form button, the context menu item and the matching menu item of
        ''' the device view in step.
        ''' </summary>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            btnEdit_AcsD.Enabled = blnEnabled
            ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            btnDelete_Acs.Enabled = bEnabled
            ctmDelete.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

        Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
            btnDefaultSetting_Acs.Enabled = bEnabled
            ctmDefaultSetting.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
        End Sub

        Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Double-click goes through the edit button, so it follows the same path as a button
            ' click.
            Me.btnEdit_AcsD.PerformClick()
            SetButtonsEnabled()
        End Sub

        Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' Context menu items forward to the buttons, so each action is handled in one place.
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            btnDelete_Acs.PerformClick()
        End Sub

        Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
            btnDefaultSetting_Acs.PerformClick()
        End Sub

#End Region

#Region " Button "

        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            ' Nothing changes unless the user answers Yes.
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                ' Deleting only changes flags, so every selected row stays in the list and is
                ' redrawn with its new image and status text.
                For intLoopNo As Integer = 0 To Me.lstTitle.SelectedItems.Count - 1
                    Dim objSubjectSetting As CSubjectSetting = SelectedObject(intLoopNo)

                    ' Entries read from or updated on the device become DeleteData. Entries that were
                    ' only added here fall back to NonData. Any other flag is left as it is.
                    Select Case objSubjectSetting.EditFlag
                        Case EEditFlag.UpdateData, EEditFlag.NoEditData
                            objSubjectSetting.EditFlag = EEditFlag.DeleteData
                        Case EEditFlag.CreateData
                            objSubjectSetting.EditFlag = EEditFlag.NonData
                        Case EEditFlag.OnError, EEditFlag.Duplicate
                            objSubjectSetting.EditFlag = EEditFlag.NonData
                    End Select
                    objSubjectSetting.SetDefault(False)

                    DispListViewItem(lstTitle.SelectedItems(intLoopNo))
                Next

                SetButtonsEnabled()
                lstTitle.Focus()

                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If

        End Sub

        ''' <summary>
        ''' Makes the selected entry the default email subject by storing its number, which is read
        ''' back from a row's text.
        ''' </summary>
        Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
            Dim intSelectedIndex As Integer = lstTitle.SelectedIndices(0)
            ' The number comes from SubItems(1).Text, which expects the padded number column to
            ' come second. The button is disabled for the current default, so the text ends in a
            ' space rather than "*". For example, "03 " converts to 3 and is stored as "3".
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo = _
                CInt(Me.lstTitle.SelectedItems(0).SubItems(1).Text).ToString

            ' A full rebuild is needed because the marker moves between two rows and
            ' myDefaultSubjectNo is read again there. The rebuild can leave the first row
            ' selected, so the saved position is selected again afterwards.
            DispListView()

            Me.lstTitle.SelectedItems.Clear()
            Me.lstTitle.Items(intSelectedIndex).Selected = True

            SetButtonsEnabled()
            lstTitle.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        ''' <summary>
        ''' Returns the baseline entry at the same index from DeviceDataB02. The edit logic compares
        ''' the current entry's flag and title against it.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CSubjectSetting
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intIndex)
        End Function

        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            Dim fmSubject As New GUI.Setting.Address.SubjectContext.FSubjectEdit( _
                m_ParameterInfo, _
                m_DeviceInfo, _
                DefDevicePermanentSetting_Scan.SubjectInfoList.SubjectInfo.SubjectTitle)

            ' Edit is only enabled for a single selection, so the first selected row is the one
            ' being edited.
            Dim intIndex As Integer = SelectedObjectIndex(0)

            With fmSubject
                .EditIndex = intIndex
                '編集対象が変更になる
                .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()

                If .ShowDialog() = DialogResult.OK Then
                    Dim objSubjectSetting As CSubjectSetting = [GetObject](intIndex)

                    Dim OriginalType As EEditFlag = GetOriginalInfo(intIndex).EditFlag

                    ' A title edited back to its original text gets the original flag again, so it
                    ' no longer counts as a change. Otherwise NoEditData becomes UpdateData and NonData
                    ' becomes CreateData, and any other original flag leaves the current flag as it is.
                    If fmSubject.EditScan.SubjectSettingList(intIndex).SubjectTitle.Equals(GetOriginalInfo(intIndex).SubjectTitle) Then
                        objSubjectSetting.EditFlag = OriginalType
                    Else
                        Select Case OriginalType
                            Case EEditFlag.NoEditData
                                objSubjectSetting.EditFlag = EEditFlag.UpdateData
                            Case EEditFlag.NonData
                                objSubjectSetting.EditFlag = EEditFlag.CreateData
                        End Select
                    End If

                    objSubjectSetting.SubjectTitle = fmSubject.EditScan.SubjectSettingList(intIndex).SubjectTitle
                    ' Marking the entry as present makes GetImageIndex show the registered image,
                    ' unless the flag is NonData or DeleteData.
                    objSubjectSetting.IsEntry = True

                    DispListViewItem(lstTitle.SelectedItems(0))
                End If
            End With

            SetButtonsEnabled()
            ' The dialog is disposed whether it closed with OK or not.
            fmSubject.Dispose()
            fmSubject = Nothing

            lstTitle.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

#End Region

#End Region

    End Class

End Namespace
