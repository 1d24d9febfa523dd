' Shows the device's track entries from m_DeviceInfo.DeviceData.Authentication.TrackCollection in
' the lstTrack ListView, and lets the user add, edit one or many, delete, copy, paste, clear
' counters and set counter limits. Each row's Tag holds the index of its entry in TrackCollection,
' and GetObject, GetObjectIndex and SelectedObject turn rows and selections back into entries.
' Each edit compares the entry with the same-index entry of DeviceDataB02 to set its EditFlag
' (CreateData, UpdateData, NoEditData, DeleteData or OnError). After a change the rows are
' redrawn, GetDataCount refreshes the count label and myEmptyCount, SetButtonsEnabled syncs the
' buttons, context menu and parent menus, and UpdateTree is called.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' Uses m_DeviceInfo, m_ParameterInfo and m_DeviceManagementInfo, which this class does not
''' declare. The row-to-entry mapping depends on row i of lstTrack holding collection index i in its
''' Tag.
''' </summary>
Public Class MfpTrackSetting
    Inherits AbstractMfpView

    ''' <summary>
    ''' Built in myInit with the title from m_ParameterInfo, and used for every error and yes/no
    ''' prompt in this view.
    ''' </summary>
    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' Suffix of the count label: a space plus the label's text as first loaded. myInit captures it
    ''' before DispEntryCount overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between the entry count and the maximum in the label, so 3 entries of 100 read "3
    ''' / 100" followed by myItemUnit.
    ''' </summary>
    Private mySpltUnit As String

    ''' <summary>
    ''' Set by Utility.CTrack.DataCount inside GetDataCount. IsDataFull reads it, so it must be
    ''' refreshed before SetButtonsEnabled decides whether Add is enabled.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the last GetDataCount call. It is shown in the label and returned to
    ''' callers.
    ''' </summary>
    Private myEntryCount As Integer

    ''' <summary>
    ''' Shared by ClearCounterProcess and CounterLimitSettingProcess. Its Target and counts are
    ''' overwritten before each dialog, and the dialog's result is read back from it.
    ''' </summary>
    Private myResultCounterLimitSetting As Setting.Authentication.CResultCounterLimitSetting

#Region "Constractor"
    ''' <summary>
    ''' The base constructor runs first so that m_ParameterInfo and m_DeviceInfo exist.
    ''' InitializeComponent must come before myInit, which reads and styles the designer controls.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        myInit()
    End Sub
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Sets up helpers, styles and list columns, builds the label units and wires the list events.
    ''' Rows are filled later in the Load handler, not here.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New Setting.Authentication.CResultCounterLimitSetting()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenuTrack)
        InitListView()
        ' Reads the label's design-time text now, because every later GetDataCount call replaces
        ' it with the count text.
        myItemUnit = Space(1) + lblTrackItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        ' Releasing the mouse or a key in the list can change the selection, so both handlers
        ' recompute which buttons are enabled.
        AddHandler Me.lstTrack.MouseUp, AddressOf Me.lstTrack_MouseUp
        AddHandler Me.lstTrack.KeyUp, AddressOf Me.lstTrack_KeyUp

        ' Double-clicking a row acts like pressing Edit.
        AddHandler Me.lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick

    End Sub

    ''' <summary>
    ''' Styles the list with its context menu and image list, then builds the columns from the saved
    ''' TrackListColumn setting.
    ''' </summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, imgAccountTrack, True)
        Utility.CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
    End Sub

#End Region

#Region "Display List"

    ''' <summary>
    ''' Returns True for every entry, so each entry in TrackCollection gets a row. DispListView
    ''' numbers Tags only over shown rows, so Tags equal collection indices only while this holds.
    ''' </summary>
    Private Function IsView(ByVal objTrackInfo As Device.UserAuth.CTrackInfo) As Boolean
        IsView = True
    End Function

    ''' <summary>
    ''' Turns an entry into the text of one cell, chosen by the column's ItemNo. ItemNo 0 is the
    ''' status text for EditFlag, 1 to 5 are name and enabled flags, 6 to 8 are limit and counter
    ''' cells, and 9 is the password.
    ''' </summary>
    Private Function GetItemData(ByVal objTrackInfo As Device.UserAuth.CTrackInfo, _
        ByVal intItemNo As Integer) As String
        With objTrackInfo
            Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1
                    ' The name column shows TrackInfo when the device's track type is password (as
                    ' IsTrackTypePassword reports), and TrackName otherwise.
                    If (m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) = True) Then
                        Return .TrackSetting.TrackInfo
                    Else
                        Return .TrackSetting.TrackName
                    End If
                Case 2
                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)
                Case 3
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorPrint.IsPrint)
                Case 4
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.BwPrint.IsPrint)
                Case 5
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorSend.IsSend)

                Case 6
                    ' Each counter cell passes the limit switch, the limit and the matching used
                    ' counter to GetCounterLimit, which builds the text. Total, colour and
                    ' black-and-white use their own settings and counters.
                    Return m_ParameterInfo.GetCounterLimit( _
                                        .TrackSetting.TotalPrint.IsLimitOn, _
                                        .TrackSetting.TotalPrint.Limit, _
                                        .TrackCounter.TotalCounter _
                                    )

                Case 7
                    Return m_ParameterInfo.GetCounterLimit( _
                                        .TrackSetting.ColorPrint.IsLimitOn, _
                                        .TrackSetting.ColorPrint.Limit, _
                                        .TrackCounter.ColorCounter _
                                    )

                Case 8
                    Return m_ParameterInfo.GetCounterLimit( _
                                        .TrackSetting.BwPrint.IsLimitOn, _
                                        .TrackSetting.BwPrint.Limit, _
                                        .TrackCounter.BwCounter _
                                    )
                Case 9
                    Return .TrackSetting.TrackPassword
                ' An unknown ItemNo still yields a cell, which keeps the subitem count equal to
                ' the number of visible columns.
                Case Else
                    Return ""
            End Select
       End With
    End Function

    ''' <summary>
    ''' Indices into imgAccountTrack: 0 for NonData, 2 for DeleteData, and 1 for every other flag.
    ''' </summary>
    Private Function GetImageIndex(ByVal objTrackInfo As Device.UserAuth.CTrackInfo) As Integer
        Dim intResult As Integer = 0
        With objTrackInfo
            Select Case .EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.NonData
                    intResult = 0
                Case Device.Common.CEnumDefine.EEditFlag.DeleteData
                    intResult = 2
                Case Device.Common.CEnumDefine.EEditFlag.NoEditData
                    intResult = 1
                Case Else
                    intResult = 1
            End Select
        End With
        Return intResult
    End Function

    ''' <summary>
    ''' Rebuilds every row from TrackCollection. The item text is always the status text (ItemNo 0).
    ''' Visible columns from position 1 onward become subitems, and each row's Tag gets a running
    ''' index.
    ''' </summary>
    Public Sub DispListView()

        Dim intIndex As Integer
        Dim intColumnIndex As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        With lstTrack
            .BeginUpdate()
            .Items.Clear()
            ' Drops any sorter so that rows stay in collection order. Without this, Tags numbered
            ' by insertion order could point at the wrong entries.
            .ListViewItemSorter = Nothing

            Dim objListViewItem As ListViewItem
            For Each objTrackInfo As Device.UserAuth.CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If (IsView(objTrackInfo) = True) Then
                    ' The first cell is always the status text, whatever TrackListColumn(0) holds,
                    ' which is why the column loop below starts at 1.
                    objListViewItem = .Items.Add(GetItemData(objTrackInfo, 0), GetImageIndex(objTrackInfo))
                    With objListViewItem
                        For intIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                            If (m_ParameterInfo.TrackListColumn(intIndex).ColumnVisible = True) Then
                                .SubItems.Add(GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(intIndex).ItemNo))
                            End If
                        Next
                        ' This index is the entry's position in TrackCollection. GetObjectIndex
                        ' reads it back with CInt, and btnDelete_Acs_Click renumbers it after rows
                        ' are removed.
                        .Tag = intColumnIndex
                    End With
                    intColumnIndex += 1
                End If
            Next
            .EndUpdate()
            ' Items.Clear leaves nothing selected, so a non-empty list always ends with row 0
            ' selected here. Callers that want another selection, such as Add and Paste, clear it
            ' and select again afterwards.
            If (.Items.Count > 0 AndAlso .SelectedItems.Count = 0) Then
                .Items(0).Selected = True
            End If
        End With
        ' SetButtonsEnabled runs before GetDataCount here, so IsDataFull reads the myEmptyCount
        ' left by the previous count.
        SetButtonsEnabled()
        GetDataCount()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Rewrites one existing row in place: its icon, its status text and its visible-column
    ''' subitems. Subitem positions are counted over visible columns only, so the row must have been
    ''' built by DispListView with the same column visibility.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim intIndex As Integer
        Dim intColumnIndex As Integer = 0

        With objListViewItem
            With .SubItems
                ' Finds the entry through the row's Tag, not through the row's position in the
                ' list.
                Dim objTrackInfo As DataObjectV23.Device.UserAuth.CTrackInfo = GetObject(GetObjectIndex(objListViewItem))
                objListViewItem.ImageIndex = GetImageIndex(objTrackInfo)
                .Item(intColumnIndex).Text = GetItemData(objTrackInfo, 0)

                For intIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                    If (m_ParameterInfo.TrackListColumn(intIndex).ColumnVisible = True) Then
                        ' The subitem position advances only for visible columns, matching the
                        ' order in which DispListView added them.
                        intColumnIndex += 1
                        .Item(intColumnIndex).Text = GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(intIndex).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Redraws every row without rebuilding the list, so the current selection and Tags are kept.
    ''' MultiEdit uses it after changing several entries.
    ''' </summary>
    Private Sub UpDateListView()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In lstTrack.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' GetDataCount runs first so that myEmptyCount is set before DispListView calls
    ''' SetButtonsEnabled.
    ''' </summary>
    Private Sub MfpTrackSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GetDataCount()
        DispListView()
    End Sub
#End Region

#Region "Evert Hundler"

    ''' <summary>
    ''' Opens the column settings dialog. On OK it stores the new column collection, rebuilds the
    ''' headers, resizes the list, rebuilds the rows and updates the tree.
    ''' </summary>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        Using objListColumnSetting As New GUI.Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
            Try
                With objListColumnSetting
                    If .ShowDialog() = DialogResult.OK Then

                        'Change colmun setting
                        m_ParameterInfo.TrackListColumn = .ListColumnCollection
                        Utility.CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

                        'Change listview size
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)

                        ' A full rebuild is needed because the set of visible columns, and so each
                        ' row's subitems, has changed. DispListViewItem alone would address
                        ' subitems that no longer match.
                        DispListView()
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With
            Catch ex As Exception

            End Try
        End Using
    End Sub

#Region "Add Button Pushed"
    ''' <summary>
    ''' Picks a template, either the default one when auto-apply is on or one chosen in the template
    ''' list dialog, and converts it to a track entry. It then opens the editor and appends the
    ''' result as a new entry. A cancelled template dialog leaves objTrackInfo as Nothing, and
    ''' nothing is added.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
        Dim objTrackInfo As DataObjectV23.Device.UserAuth.CTrackInfo = Nothing

        With m_ParameterInfo.FDeviceView.GetTemplate '==>Template
            If (.TrackTemplateAutoApply = True) Then
                ' The default template comes from TrackTemplateList at its DefaultIndex, with no
                ' dialog.
                objTrackInfo = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem( _
                    .TrackTemplateList(.TrackTemplateList.DefaultIndex).Template, _
                    Nothing _
                    )
            Else
                With New Setting.Authentication.Track.Template.FList(m_ParameterInfo, m_DeviceInfo)
                    If (.ShowDialog = DialogResult.OK) Then
                        objTrackInfo = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(.SelectedTemplate.Template, Nothing)
                    End If
                    .Dispose()
                End With
            End If
        End With

        If (objTrackInfo IsNot Nothing) Then
            With New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo)
                '---------- Add Start
                .ListIndex = lstTrack.Items.Count
                ' The editor gets one copy to change and another as the baseline for comparison,
                ' so edits in the dialog never reach the template-based object or the baseline.
                .EditTrackInfo = objTrackInfo.Copy
                .OriginalTrackInfo = objTrackInfo.Copy
                .IsSingleEdit = True
                '---------- Add End
                If (.ShowDialog() = DialogResult.OK) Then
                    ' Every added entry is flagged CreateData, whatever the editor returns,
                    ' because it has no counterpart in the original data.
                    .EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.CreateData
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)

                    ' The appended account is the last row (rows marked to delete or in error are
                    ' rows too, so the entry count would miss it).
                    Dim intLastIndex As Integer = GetDataCount()
                    ' The rebuild gives the appended entry the last row and a Tag equal to its
                    ' collection index.
                    DispListView()
                    ' DispListView has just selected row 0, so that selection is cleared before
                    ' the new last row is selected.
                    ClearSelectedRow()

                    lstTrack.Items(lstTrack.Items.Count - 1).Selected = True

                    SetButtonsEnabled()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
                .Dispose()
            End With
        End If
        lstTrack.Focus()
    End Sub

    ''' <summary>
    ''' Deselects every selected row, leaving the list with no selection.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In lstTrack.SelectedItems
            objListViewItem.Selected = False
        Next
    End Sub
#End Region

#Region "Edit Button Pushed"
    ''' <summary>
    ''' No selection shows an error, one row opens the single editor, and two or more open the
    ''' shared multi-row editor.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        Dim intSelectedCount As Integer = lstTrack.SelectedItems.Count

        Select Case intSelectedCount
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Return
            Case 1
                SingleEdit()
            Case Else
                MultiEdit()
        End Select

    End Sub

#Region "Multi Edit "

    ''' <summary>
    ''' GetList merges the selected entries into one record and marks in objEditstate which fields
    ''' differ. FEdit edits that record, and on OK SetList applies the changes to each selected
    ''' entry.
    ''' </summary>
    Private Sub MultiEdit()
        Dim objEditstate As New Setting.Authentication.Parameter.CTrackEditState
        Dim objTrackInfo As Device.UserAuth.CTrackInfo = GetList(objEditstate)

        With New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo)
            ' No single list position applies when several rows are edited together.
            .ListIndex = -1
            .EditState = objEditstate
            ' The merged record from GetList is already a copy, so it is passed on directly, while
            ' the baseline gets a further copy.
            .EditTrackInfo = objTrackInfo
            .OriginalTrackInfo = objTrackInfo.Copy
            .IsSingleEdit = False

            If (.ShowDialog() = DialogResult.OK) Then
                SetList(.EditTrackInfo, objEditstate)
                ' Rows are redrawn in place rather than rebuilt, so the multi-row selection stays
                ' for the user.
                UpDateListView()
                lstTrack.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' For each selected row, hands the edited and stored values of each field group to
    ''' objEditState's Move. It then runs Utility.CTrack.Validator on the entry and sets its
    ''' EditFlag from the result and from DeviceDataB02.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As Device.UserAuth.CTrackInfo, ByVal objEditState As Setting.Authentication.Parameter.CTrackEditState)
        Dim intIndex As Integer
        Dim intListIndex As Integer
        Dim objOriginalInfo As DataObjectV23.Device.UserAuth.CTrackInfo
        Dim strErrorItem As String = ""
        For intIndex = 0 To lstTrack.SelectedItems.Count - 1
            ' intIndex is a position within the selection, and SelectedObjectIndex turns it into
            ' the collection index through the row's Tag.
            intListIndex = SelectedObjectIndex(intIndex)
            objOriginalInfo = GetObject(intListIndex)

            With objEditState
                ' Each field group has its own edit-state object, built by GetList's Compare
                ' calls, which receives the edited value and this entry's value.
                .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objOriginalInfo.TrackSetting.TrackPassword)
                .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objOriginalInfo.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objOriginalInfo.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objOriginalInfo.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objOriginalInfo.TrackSetting.ColorSend.IsSend)

                ' Limit settings and the counter clear flag are passed together to
                ' LimitSetting.Move, as one group.
                .LimitSetting.Move( _
                    objEdit.TrackSetting, _
                    objOriginalInfo.TrackSetting, _
                    objEdit.IsExecuteCounterClear, _
                    objOriginalInfo.IsExecuteCounterClear _
                )
            End With

            If (Not Utility.CTrack.Validator( _
                m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                objOriginalInfo, _
                intListIndex, _
                m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                strErrorItem _
                )) Then
                objOriginalInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
            Else
                ' A row past the end of the original collection did not exist on the device, so it
                ' is CreateData. For example, with 10 original rows, index 10 is CreateData. Otherwise an
                ' item that equals its original goes back to NoEditData, and one that differs is
                ' UpdateData. A validation failure above takes precedence over all of these.
                If (intListIndex + 1 > GetOriginalCollection().Count) Then
                    objOriginalInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.CreateData
                Else
                    If (objOriginalInfo.Equals(GetOriginalInfo(intListIndex))) Then
                        objOriginalInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoEditData
                    Else
                        objOriginalInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.UpdateData
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts from a copy of the first selected entry, then calls Compare for each field group
    ''' against every other selected entry to fill objEditState. The loop starts at 1 because
    ''' selection 0 is the starting copy.
    ''' </summary>
    Private Function GetList(ByVal objEditState As Setting.Authentication.Parameter.CTrackEditState) As Device.UserAuth.CTrackInfo
        Dim intIndex As Integer
        Dim objResult As Device.UserAuth.CTrackInfo = SelectedObject(0).Copy
        objResult.TrackSetting.TrackName = "T"

        Dim objOriginalInfo As Device.UserAuth.CTrackInfo
        With objEditState
            For intIndex = 1 To (lstTrack.SelectedItems.Count - 1)
                objOriginalInfo = GetObject(SelectedObjectIndex(intIndex))
                .PasswordText.Compare(objResult.TrackSetting.TrackPassword, objOriginalInfo.TrackSetting.TrackPassword)
                .TrackInfoText.Compare(objResult.TrackSetting.TrackInfo, objOriginalInfo.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Compare(objResult.TrackSetting.ColorPrint.IsPrint, objOriginalInfo.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(objResult.TrackSetting.BwPrint.IsPrint, objOriginalInfo.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Compare(objResult.TrackSetting.ColorSend.IsSend, objOriginalInfo.TrackSetting.ColorSend.IsSend)

                .LimitSetting.Compare( _
                    objResult.TrackSetting, _
                    objOriginalInfo.TrackSetting, _
                    objResult.IsExecuteCounterClear, _
                    objOriginalInfo.IsExecuteCounterClear _
                )
            Next
        End With
        Return objResult
    End Function

    ''' <summary>
    ''' Entries in DeviceDataB02 are the baseline used to set EditFlag and to tell new entries from
    ''' existing ones when deleting.
    ''' </summary>
    Private Function GetOriginalCollection() As Device.UserAuth.CTrackInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
    End Function

    ''' <summary>
    ''' Returns Nothing for an index past the end of the baseline. With 10 baseline entries, index 9
    ''' returns an entry and index 10 returns Nothing.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As Device.UserAuth.CTrackInfo
        If (intIndex > GetOriginalCollection.Count - 1) Then
            Return Nothing
        End If

        Return GetOriginalCollection().Item(intIndex)

    End Function

#End Region

#Region "SingleEdit"

    ''' <summary>
    ''' Opens the editor for the single selected entry, with a copy to edit and a baseline to
    ''' compare against. On OK it sets the EditFlag, writes the copy back to the collection and
    ''' redraws that row.
    ''' </summary>
    Private Sub SingleEdit()
        Dim odjEdit As New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo)
        Dim intListIndex As Integer = SelectedObjectIndex(0)

        With odjEdit
            .ListIndex = intListIndex
            .EditTrackInfo = GetObject(intListIndex).Copy
            Dim objOriginalInfo As Device.UserAuth.CTrackInfo
            ' Entries in error and newly created entries get a freshly defaulted baseline. Other
            ' entries are compared with the same-index entry of DeviceDataB02.
            If (GetObject(intListIndex).IsError) Then
                objOriginalInfo = New Device.UserAuth.CTrackInfo
                objOriginalInfo.SetDefault()
            ElseIf (GetObject(intListIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.CreateData) Then
                objOriginalInfo = New Device.UserAuth.CTrackInfo
                objOriginalInfo.SetDefault()
            Else
                objOriginalInfo = GetOriginalInfo(intListIndex).Copy
            End If
            .OriginalTrackInfo = objOriginalInfo
            .IsSingleEdit = True

            If (.ShowDialog() = DialogResult.OK) Then
                ' Same three-way choice as in SetList, but without a Validator call here. With 10
                ' baseline entries, index 12 becomes CreateData, and index 3 becomes NoEditData or
                ' UpdateData depending on Equals.
                If ((intListIndex + 1) > GetOriginalCollection.Count) Then
                    .EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.CreateData
                Else
                    If (.EditTrackInfo.Equals(GetOriginalInfo(intListIndex))) Then
                        .EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoEditData
                    Else
                        .EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.UpdateData
                    End If
                End If
                ' The default property's setter replaces the collection item with the edited copy,
                ' so the row's Tag still points at it.
                GetObject(intListIndex) = .EditTrackInfo
                GetDataCount()
                ' Only the selected row is redrawn, since no other entry changed.
                DispListViewItem(lstTrack.SelectedItems.Item(0))
            End If
        End With
        SetButtonsEnabled()

        odjEdit.Dispose()
        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

#End Region
#End Region

#Region "Delete Button Pushed"

    ''' <summary>
    ''' Asks Utility.CTrack.DataCount for the maximum, the entry count and the empty count. It
    ''' stores the last two in fields, writes the label and returns the entry count. The
    ''' current-index output is not used.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intMaxCount As Integer
        Dim intCurrentIndex As Integer
        Utility.CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intCurrentIndex)
        DispEntryCount(myEntryCount, intMaxCount)
        Return myEntryCount
    End Function

    ''' <summary>
    ''' For example, 12 entries with a maximum of 300 give "12 / 300" plus the unit suffix.
    ''' </summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        lblTrackItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit
    End Sub

    ''' <summary>
    ''' After a yes/no confirmation, removes new entries and flags existing ones DeleteData. It then
    ''' renumbers the Tags, refreshes the counts and buttons, and updates the tree.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        If (myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes) Then
            Exit Sub
        End If

        Dim intIndex As Integer
        Dim intListIndex As Integer
        Dim objOriginalInfo As Device.UserAuth.CTrackInfo
        Dim objTrackInfo As Device.UserAuth.CTrackInfo
        Dim strTrackID As String
        ' Walks the selection from last to first, so removing a row does not shift the selection
        ' positions still to be visited.
        For intIndex = lstTrack.SelectedItems.Count - 1 To 0 Step -1
            objTrackInfo = SelectedObject(intIndex)
            objOriginalInfo = GetOriginalInfo(SelectedObjectIndex(intIndex))
            With objTrackInfo
                ' The TrackID is read before the flag changes and written back after it, so a
                ' deleted entry keeps its ID.
                strTrackID = .TrackSetting.TrackID
                ' A row with no original in DeviceDataB02 is new, so it is removed outright. A row
                ' that has an original is only flagged DeleteData and stays in the list.
                If (objOriginalInfo Is Nothing) Then
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objTrackInfo)
                    ' The row's list position is read from SelectedIndices before the row is
                    ' deselected and removed.
                    intListIndex = lstTrack.SelectedIndices(intIndex)
                    With lstTrack.Items(intListIndex)
                        .Selected = False
                        .Remove()
                    End With
                Else
                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.DeleteData
                    .TrackSetting.TrackID = strTrackID
                    ' The entry stays in the list and is redrawn with the DeleteData icon (index
                    ' 2) and status text.
                    DispListViewItem(lstTrack.SelectedItems(intIndex))
                End If
            End With
        Next

        ' After removals, each remaining row is renumbered so that row i again maps to collection
        ' index i. If row 2 of rows 0 to 4 is removed, the old rows 3 and 4 get Tags 2 and 3. The
        ' Tag is stored as a string here, which CInt in GetObjectIndex also reads.
        With m_DeviceInfo.DeviceData.Authentication
            If (.TrackCollection.Count > 0) Then
                For intIndex = 0 To .TrackCollection.Count - 1
                    lstTrack.Items(intIndex).Tag = intIndex.ToString
                Next
            End If
        End With

        GetDataCount()
        SetButtonsEnabled()
        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region

#End Region

#Region "Listƒf[ƒ^‘€ìŠî–{ƒƒ\ƒbƒh"
#Region "Property"

    ''' <summary>
    ''' Default indexer over the current TrackCollection. The getter returns the stored entry, and
    ''' the setter replaces the entry at that index, as in GetObject(i) = x.
    ''' </summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As Device.UserAuth.CTrackInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.TrackCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As Device.UserAuth.CTrackInfo)
            m_DeviceInfo.DeviceData.Authentication.TrackCollection.Item(intObjectIndex) = Value
        End Set
    End Property
#End Region

#Region "Index¨Object"
    ''' <summary>
    ''' Works for both the Integer Tags set by DispListView and the string Tags set after deletion.
    ''' </summary>
    Private Function GetObjectIndex(ByVal objListViewItem As ListViewItem) As Integer
        Return CInt(objListViewItem.Tag)
    End Function


#End Region

#Region "Select Object "
    ''' <summary>
    ''' Returns Nothing when SelectedObjectIndex gives -1, that is when the list is empty or nothing
    ''' is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As Device.UserAuth.CTrackInfo
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If (intObjectIndex < 0) Then
            Return Nothing
        End If

        Return GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within SelectedItems, not a row number. The result is the
    ''' collection index read from that row's Tag.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If (lstTrack.Items.Count = 0) Then
            Return -1
        End If
        If (lstTrack.SelectedItems.Count = 0) Then
            Return -1
        End If

        Return GetObjectIndex(lstTrack.SelectedItems.Item(intSelectedIndex))
    End Function

#End Region
#End Region

#Region "Buttons Enabled Control"

    ''' <summary>
    ''' Sets Edit, Delete, Add, Copy, Paste and column setting from the selection. Add depends only
    ''' on free slots. Edit, Delete and Copy need existing rows that are not deleted, and multi-row
    ''' Edit also needs every selected row to be an entry.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim objDataEmpty As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolAllEdited As Boolean
        Dim bolDeleted As Boolean

        Select Case lstTrack.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                ' Add depends only on IsDataFull, so it is enabled while at least one empty slot
                ' remains, with or without a selection.
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(False)

            Case 1
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                Dim objTrackInfo As Device.UserAuth.CTrackInfo = SelectedObject(0)
                ' A single selected row whose entry does not exist, an empty slot, cannot be
                ' edited, deleted or copied.
                If (objTrackInfo.IsExist) Then
                    SetEnabledEditButton(Not bolDeleted)
                    SetEnabledDeleteButton(Not bolDeleted)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(Not bolDeleted)
                Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(False)
                End If
            Case Else
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                ' Multi-row Edit needs every selected row to report IsEntry and none to be
                ' deleted.
                SetEnabledEditButton(bolAllEdited And (Not bolDeleted))
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(Not bolDeleted)
        End Select

        ' Paste depends on the parent view's clipboard track count and on objDataEmpty, through
        ' IsExistCopyData.
        SetEnabledPasteButton(IsExistCopyData(objDataEmpty))

        SetEnabledSetDispItemButton(True)
        ' Any OnError or Duplicate row in the selection disables Copy, whatever the selection
        ' case set above.
        If (isSelectedErrorData()) Then
            SetEnabledCopyButton(False)
        End If
    End Sub

#Region "Select Status"
    ''' <summary>
    ''' True as soon as any selected entry is flagged OnError or Duplicate. False for an empty
    ''' selection.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In lstTrack.SelectedItems
            Select Case GetObject(GetObjectIndex(objListViewItem)).EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.Duplicate
                    Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns False when the parent view's clipboard holds no tracks. Otherwise Normal gives True
    ''' and LimitOver gives False.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If (m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0) Then
            Return False
        End If

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function


    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function


    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Returns True while myEmptyCount is nonzero, meaning at least one slot is free.
    ''' SetButtonsEnabled passes this straight to Add.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If (myEmptyCount = 0) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Counts the selected entries that are entries, that exist and that are deleted. It then
    ''' reports whether any exist, whether all are entries and whether any are deleted.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
        ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)

        With lstTrack
            Dim intIndex As Integer
            Dim intEntryCount As Integer = 0
            Dim intExistCount As Integer = 0
            Dim intDeleteCount As Integer = 0

            Dim objTrackInfo As Device.UserAuth.CTrackInfo

            For intIndex = 0 To .SelectedItems.Count - 1
                objTrackInfo = SelectedObject(intIndex)
                If (objTrackInfo.IsEntry) Then
                    intEntryCount += 1
                End If
                If (objTrackInfo.IsExist) Then
                    intExistCount += 1
                End If
                If (objTrackInfo.IsDeleted) Then
                    intDeleteCount += 1
                End If
            Next

            If (intExistCount = 0) Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' bolAllEdited is True only when every selected entry is an entry. With 3 selected and
            ' 2 entries it is False.
            If (intEntryCount = .SelectedItems.Count) Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            If (intDeleteCount > 0) Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        End With
    End Sub

#End Region

#Region "Button Enabled Setting"

    ''' <summary>
    ''' Each of these setters switches the on-screen button, the context menu item and the parent
    ''' view's menu item together, so all three stay in step.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        btnDelete_Acs.Enabled = blnEnabled
        ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        btnAdd_AcsD.Enabled = blnEnabled
        ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        btnListColumnSetting_AcsD.Enabled = blnEnabled
        ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Copy and Paste have no button in this view, only the context menu item and the parent view's
    ''' menu item.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

#End Region
#End Region

#Region "Select Control"
    ''' <summary>
    ''' A keyboard selection change, such as arrow keys or Ctrl+A, is followed by a button refresh.
    ''' </summary>
    Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region

#Region "Counter "


#Region "Counter Clear"

    ''' <summary>
    ''' Shows an error and stops when there are no entries. Otherwise it targets the selected rows,
    ''' or all rows when none is selected, and counts the limit switches for the FCounterClear
    ''' dialog. On OK it applies the clear settings to each targeted entry and redraws its row.
    ''' </summary>
    Public Sub ClearCounterProcess()
        If (m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0) Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count

            If (.SelectedItemCount > 0) Then
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
            End If

            ' Fills the shared settings object with the number of targeted rows that have each
            ' limit switched on, plus the number of targeted rows.
            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Dim objTrackClear As GUI.Setting.Authentication.Track.FCounterClear
        objTrackClear = New GUI.Setting.Authentication.Track.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

        With objTrackClear
            If (.ShowDialog() = DialogResult.OK) Then

                Select Case myResultCounterLimitSetting.Target
                    Case Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                        Dim intIndex As Integer = 0
                        ' Uses the row position as the collection index, which holds because rows
                        ' are kept in collection order.
                        For intIndex = 0 To lstTrack.Items.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(GetObject(intIndex))
                            DispListViewItem(lstTrack.Items(intIndex))
                        Next

                    Case Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                        Dim intIndex As Integer = 0
                        For intIndex = 0 To lstTrack.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(intIndex))
                            DispListViewItem(lstTrack.SelectedItems.Item(intIndex))

                        Next
                End Select
            End If
        End With

        SetButtonsEnabled()

        objTrackClear.Dispose()
        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

#End Region

#Region "Counter Limit"
    ''' <summary>
    ''' Same flow as ClearCounterProcess, but it opens FCounterLimit and applies
    ''' UpdateLimitSettingTrack to each targeted entry.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
        If (m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0) Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count

            If (.SelectedItemCount > 0) Then
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Dim objTrackLimit As GUI.Setting.Authentication.Track.FCounterLimit
        objTrackLimit = New GUI.Setting.Authentication.Track.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

        With objTrackLimit
            If (.ShowDialog() = DialogResult.OK) Then

                Select Case myResultCounterLimitSetting.Target
                    Case Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                        Dim intIndex As Integer = 0
                        For intIndex = 0 To lstTrack.Items.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(GetObject(intIndex))
                            DispListViewItem(lstTrack.Items(intIndex))
                        Next

                    Case Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                        Dim intIndex As Integer = 0
                        For intIndex = 0 To lstTrack.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(intIndex))
                            DispListViewItem(lstTrack.SelectedItems.Item(intIndex))

                        Next
                End Select
            End If
        End With

        SetButtonsEnabled()

        objTrackLimit.Dispose()
        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region

#Region "CounterSetting Common Line"
    ''' <summary>
    ''' Counts the targeted entries that have the total, colour and black-and-white limits switched
    ''' on, and sets intDataCount to the number of targeted rows. With 3 selected rows, two of them
    ''' with the total limit on, it gives 2 for total and 3 for the data count.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As Setting.Authentication.CResultCounterLimitSetting.TargetType, _
        ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)

        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = lstTrack.Items.Count
                Dim intIndex As Integer
                Dim objTrackSetting As Device.UserAuth.Parameter.CTrackSetting
                For intIndex = 0 To lstTrack.Items.Count - 1
                    objTrackSetting = GetObject(intIndex).TrackSetting
                    If (objTrackSetting.TotalPrint.IsLimitOn) Then
                        intTotalLimitOnCount += 1
                    End If
                    If (objTrackSetting.ColorPrint.IsLimitOn) Then
                        intColorLimitOnCount += 1
                    End If
                    If (objTrackSetting.BwPrint.IsLimitOn) Then
                        intBwLimitOnCount += 1
                    End If
                Next
            Case Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = lstTrack.SelectedItems.Count
                Dim intIndex As Integer
                Dim objTrackSetting As Device.UserAuth.Parameter.CTrackSetting
                For intIndex = 0 To lstTrack.SelectedItems.Count - 1
                    objTrackSetting = SelectedObject(intIndex).TrackSetting
                    If (objTrackSetting.TotalPrint.IsLimitOn) Then
                        intTotalLimitOnCount += 1
                    End If
                    If (objTrackSetting.ColorPrint.IsLimitOn) Then
                        intColorLimitOnCount += 1
                    End If
                    If (objTrackSetting.BwPrint.IsLimitOn) Then
                        intBwLimitOnCount += 1
                    End If
                Next
        End Select
    End Sub
#End Region

#End Region

#Region "Context Menu"

    ''' <summary>
    ''' Double-click and the context menu items call PerformClick on the matching button, so one
    ''' handler serves all paths.
    ''' </summary>
    Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub
    Private Sub ctmListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub
    Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

#End Region

#Region "Copy Paste"

#Region "Paste"

    ''' <summary>
    ''' Fills empty slots from the selected row onward with entries from the clipboard, and appends
    ''' entries once no empty slot is left, stopping at the maximum. It validates each pasted entry,
    ''' rebuilds the list, restores the earlier selection and refreshes the counts, buttons and
    ''' tree.
    ''' </summary>
    Public Sub PasteProcess()
        Dim intListIndex As Integer
        Dim intIndex As Integer
        Dim objEditflag As Device.Common.CEnumDefine.EEditFlag

        Dim intCurrentIndex As Integer
        Dim strTrackID As String
        Dim intEmpty As Integer
        Dim intEntree As Integer
        Dim intEntries As Integer
        Dim intSelectIndex As Integer
        Dim intSelectedItemIndex() As Integer

        ' Only the clipboard entries that Utility.CTrack.GetPasteEnableData returns for this
        ' device can be pasted. If it returns fewer than were copied, the user is asked whether to
        ' go on.
        Dim objCollection As Device.UserAuth.CTrackInfoCollection = _
            Utility.CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteTrack, m_DeviceInfo, m_DeviceManagementInfo)

        If (objCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack) Then
            If (myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No) Then
                Exit Sub
            End If
        End If

        If (objCollection.Count = 0) Then
            Exit Sub
        End If

        ' The search for empty slots starts at the first selected row, or past the last row when
        ' nothing is selected, which leads straight to appending.
        If (lstTrack.SelectedItems.Count = 0) Then
            intSelectIndex = lstTrack.Items.Count
        Else
            intSelectIndex = lstTrack.SelectedIndices(0)
        End If

        Dim strErrorParamName As String = ""
        ' The array gets one slot more than the selection count. Slot 0 stays unused and the
        ' selected row numbers are stored from slot 1, so rows 2 and 5 give {0, 2, 5}.
        ReDim intSelectedItemIndex(lstTrack.SelectedItems.Count)
        If (lstTrack.SelectedItems.Count > 0) Then
            For intIndex = 0 To (lstTrack.SelectedItems.Count - 1)
                intSelectedItemIndex(intIndex + 1) = lstTrack.SelectedIndices(intIndex)
            Next
        End If

        ' intEntries receives the maximum and intEntree the current entry count. intEntree is
        ' counted up as entries are appended.
        Utility.CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intEntries, intEntree, intEmpty, intCurrentIndex)

        For intIndex = 0 To (objCollection.Count - 1)

            ' Returns the first row at or after intSelectIndex whose entry does not exist, or -1
            ' when there is none, in which case the entry is appended.
            intListIndex = SearchPasteItemByList(intSelectIndex)

            With m_DeviceInfo.DeviceData.Authentication
                With .TrackCollection
                    If (intListIndex < 0) Then
                        ' When the entry count reaches the maximum, the remaining clipboard
                        ' entries are dropped. With a maximum of 100 and 100 entries, nothing more
                        ' is appended.
                        If (intEntree = intEntries) Then
                            Exit For
                        End If

                        .Add(objCollection(intIndex).Copy)
                        intEntree += 1
                        intCurrentIndex = .Count - 1
                        ' An appended entry gets the new collection count as its TrackID, so
                        ' appending to 6 entries gives "7".
                        strTrackID = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count.ToString
                        objEditflag = Device.Common.CEnumDefine.EEditFlag.CreateData
                    Else
                        intCurrentIndex = intListIndex
                        ' A filled empty slot keeps its own TrackID and is flagged UpdateData rather
                        ' than CreateData.
                        strTrackID = .Item(intCurrentIndex).TrackSetting.TrackID
                        objEditflag = Device.Common.CEnumDefine.EEditFlag.UpdateData
                        .Item(intCurrentIndex) = objCollection(intIndex).Copy
                    End If
                End With

                With .TrackCollection.Item(intCurrentIndex)
                    .EditFlag = objEditflag
                    .TrackSetting.TrackID = strTrackID
                    ' Every pasted entry starts with its counter clear flag off, whether it filled
                    ' a slot or was appended.
                    .IsExecuteCounterClear = False
                End With

                If (Not Utility.CTrack.Validator( _
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                    m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                    .TrackCollection.Item(intCurrentIndex), _
                    intCurrentIndex, _
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                    strErrorParamName _
                    )) Then
                    ' An item that fails validation is still pasted, but it is flagged OnError.
                    ' OnError rows disable Copy in SetButtonsEnabled.
                    .TrackCollection.Item(intCurrentIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            End With
            ' The next search starts just after the slot that was used.
            intSelectIndex = intListIndex + 1
        Next

        ' The rebuild puts appended entries at the end with matching Tags and selects row 0, so
        ' the earlier selection is restored just after it.
        DispListView()

        lstTrack.SelectedItems.Clear()
        If UBound(intSelectedItemIndex) > 0 Then
            For intIndex = 1 To UBound(intSelectedItemIndex)
                lstTrack.Items(intSelectedItemIndex(intIndex)).Selected = True
            Next
        End If

        GetDataCount()
        SetButtonsEnabled()
        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Scans from intFirstListIndex to the last row for an entry whose IsExist is False. A start
    ''' past the last row returns -1 at once.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intIndex As Integer
        Dim intResult As Integer = -1
        If (intFirstListIndex <= lstTrack.Items.Count - 1) Then
            For intIndex = intFirstListIndex To lstTrack.Items.Count - 1
                If (GetObject(GetObjectIndex(lstTrack.Items(intIndex))).IsExist() = False) Then
                    intResult = intIndex
                    Exit For
                End If
            Next
        End If

        Return intResult
    End Function

#End Region

#Region "Copy"
    ''' <summary>
    ''' Puts a Copy of each selected entry that reports IsEntry onto the parent view's track
    ''' clipboard, skipping empty slots. It then refreshes the buttons, since Paste depends on the
    ''' clipboard count.
    ''' </summary>
    Public Sub CopyProcess()
        Dim intIndex As Integer
        Dim objTrackInfo As DataObjectV23.Device.UserAuth.CTrackInfo

        Dim objCollection As New Device.UserAuth.CTrackInfoCollection

        For intIndex = 0 To lstTrack.SelectedItems.Count - 1
            objTrackInfo = SelectedObject(intIndex).Copy

            If (objTrackInfo.IsEntry = True) Then
                objCollection.Add(objTrackInfo)
            End If
        Next

        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCollection)

        SetButtonsEnabled()
    End Sub

#End Region

#Region "Event Pure Part"

    ''' <summary>
    ''' The context menu's Copy and Paste call the same methods that the parent view can call
    ''' directly.
    ''' </summary>
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()

    End Sub

    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

#End Region

#End Region


End Class
End Namespace
