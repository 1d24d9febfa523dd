' Dialog that edits one CGroupAbbr: its name and which CAbbr address entries belong to it. Rows
' come from the supplied CAbbrCollection, filtered by the group's send group, the target models
' and what the device supports. Membership is kept only as marker text in each row's first column.
' The Select and Unselect buttons and their matching context-menu items change that marker on the
' highlighted rows, and Select first enforces a one-Box limit and a maximum count. Button and menu
' enabled states are recomputed after each mouse, key or marker change, and GUIToObject copies the
' name and the numbers of marked rows into a group object.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace GUI.Setting.Address.Group
Public Class FSingleEdit

#Region " #Private - Const - "

    '-- ListView Position
    Private Const SUBITEM_EDIT_MODE As Integer = 0
    ''' <summary>
    ''' These indices must match the column order in CreateListColumns and the SubItems order in
    ''' DispAbbrList.
    ''' </summary>
    Private Const SUBITEM_NUMBER As Integer = 1
    ''' <summary>
    ''' Index 0 is the item's own Text, so SubItems(SUBITEM_EDIT_MODE).Text and ListViewItem.Text
    ''' read the same value, which lets SetButtonEnabled use .Text while other methods use the
    ''' subitem.
    ''' </summary>
    Private Const SUBITEM_NAME As Integer = 2
    Private Const SUBITEM_SEND_MODE As Integer = 3
    Private Const SUBITEM_ADDRESS As Integer = 4
#End Region

#Region " #Private - Variable - "

    '----------------------------------------------------------------------
    ' 変数定義部
    '----------------------------------------------------------------------
    Private SELECTED_TEXT_SELECT As String
    ''' <summary>
    ''' Marker for rows not in the group. It is the empty string, the same text DispAbbrList gives
    ''' every new row, so every row starts unmarked.
    ''' </summary>
    Private SELECTED_TEXT_UNSELECT As String

    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As CMessageBox
    Private myEditGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr '-- Output
    Private myOriginalGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr '-- Input
    Private myAbbrCollection As DataObjectV23.Device.Address.CAbbrCollection
    ''' <summary>
    ''' Maps each shown entry's DispAbbrNo to its row position in lstAbbr. It is rebuilt on every
    ''' DispAbbrList, and Hashtable.Add throws if two shown entries share a DispAbbrNo.
    ''' </summary>
    Private myAbbrList As Hashtable

    Private myListColumnCollection As CListView.CListColumnCollection

    ''' <summary>
    ''' Unit suffix for the count label, taken from the label's designer text before DispEntryCount
    ''' first overwrites it.
    ''' </summary>
    Private myItemUnit As String
    Private mySpltUnit As String
    ''' <summary>
    ''' Number of rows DispAbbrList put in the list, i.e. entries that passed IsAbbrView. It is the
    ''' denominator shown by DispEntryCount.
    ''' </summary>
    Private myEntryCount As Integer
#End Region

#Region " #Public - Property - "

    ''' <summary>
    ''' Source entries for the list; when Nothing, DispAbbrList leaves the list empty and the count
    ''' at zero.
    ''' </summary>
    WriteOnly Property AbbrCollection() As DataObjectV23.Device.Address.CAbbrCollection
        Set(ByVal Value As DataObjectV23.Device.Address.CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' IsAbbrView reads SendGroup and the target model from this object, so it must be set before
    ''' DispAbbrList runs; a Nothing value there raises NullReferenceException.
    ''' </summary>
    Public Property EditGroupAbbr() As DataObjectV23.Device.Address.CGroupAbbr
        Get
            Return (myEditGroupAbbr)
        End Get
        Set(ByVal Value As DataObjectV23.Device.Address.CGroupAbbr)
            myEditGroupAbbr = Value
        End Set
    End Property

    WriteOnly Property OriginalGroupAbbr() As DataObjectV23.Device.Address.CGroupAbbr
        Set(ByVal Value As DataObjectV23.Device.Address.CGroupAbbr)
            myOriginalGroupAbbr = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' InitializeComponent must run first because myInit styles and reads designer controls such as
    ''' btnOK, lstAbbr and lblItemDisplay.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)

        '-- コンポーネントデザイナでサポートされているメソッド
        InitializeComponent()
        '-- プロパティー値などを変更してください
        myInit(_ParameterInfo, _DeviceInfo)

        AddHandler btnOK.Click, AddressOf btnOK_Click

    End Sub

#Region " #Private - SetOfParameter - "

    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)

        '----------------------------------------------------------------------
        ' 機能：初期化
        '  備考：
        '----------------------------------------------------------------------
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        '-- Global Variable
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

        '-- Style of Form Design Window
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

        '-- Style of Context Menu
        CFormUtility.SetResourceContext(Me, _
                                        mnuContext)

        '-- Init Control
        InitControl()

        '-- Init ListView
        InitListView()

        '-- Default Value
        myItemUnit = Space(1) & lblItemDisplay.Text
        ' The text is read from lblItemDisplay before any count is written to it. If read later,
        ' the unit would pick up an earlier "n / m" string.
        mySpltUnit = Space(1) & "/" & Space(1)
        SELECTED_TEXT_SELECT = CResource.GetResource("EditMode_Select")
        ' Must stay equal to the blank text given to new rows in DispAbbrList, or fresh rows would
        ' count as neither selected nor unselected.
        SELECTED_TEXT_UNSELECT = ""
    End Sub

    Private Sub InitListView()
        '----------------------------------------------------------------------
        ' 機能：リストビューを初期化するサブルーチン
        '  備考：
        '----------------------------------------------------------------------

        '-- Create Columns
        CreateListColumns()

        '-- List Setting
        CFormUtility.SetListViewStyle(lstAbbr, mnuContext, ctlIconList.Items, True)

        '-- Reset Columns
        ResetListColumns()
    End Sub
    ''' <summary>
    ''' Builds the column definitions in the SUBITEM_* order. Each column is given its index, a
    ''' resource header, a width and an alignment.
    ''' </summary>
    Private Sub CreateListColumns()
        '----------------------------------------------------------------------
        ' 機能：リストコラム情報を作成するサブルーチン
        '  備考：
        '----------------------------------------------------------------------
        Me.myListColumnCollection = New CListView.CListColumnCollection

        With Me.myListColumnCollection
            .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Select"), 65, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 50, HorizontalAlignment.Center, True))
            .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DialName"), 150, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode"), 55, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left, True))
        End With
    End Sub
    ''' <summary>
    ''' ListView.Clear removes items as well as columns, so this must only run before rows are
    ''' added. After clearing, it re-adds each column from myListColumnCollection.
    ''' </summary>
    Private Sub ResetListColumns()
        Dim objColumn As CListView.CListColumn
        With lstAbbr
            '-- 他のカラムも定義されている場合
            .Clear()
            For Each objColumn In myListColumnCollection
                objColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

#End Region

#Region " #Private - Set CtrlValue - "

    ''' <summary>
    ''' Fills lstAbbr in collection order. The sorter is cleared so the row positions recorded in
    ''' myAbbrList match the display order. Each row's Tag holds its CAbbr, which
    ''' btnSelect_Acs_Click later casts back to count Box entries.
    ''' </summary>
    Private Sub DispAbbrList()

        Dim objAbbr As DataObjectV23.Device.Address.CAbbr
        Dim objItem As ListViewItem

        myEntryCount = 0
        myAbbrList = New Hashtable()
        With lstAbbr

            .BeginUpdate()

            '-- 初期化
            .Items.Clear()
            ' With a sorter attached, added rows could be reordered, breaking the
            ' DispAbbrNo-to-position map built below.
            .ListViewItemSorter = Nothing

            If Not myAbbrCollection Is Nothing Then
                For Each objAbbr In myAbbrCollection

                    '-- 表示するコマンドの属性を確認する
                    If IsAbbrView(objAbbr) Then
                        ' Item text is blank, so the row starts unmarked; the image index is
                        ' chosen per entry by UCtlIconListAddress.
                        objItem = .Items.Add("", UCtlIconListAddress.GetImageIndex(objAbbr)) ' 第1カラム用のデータ DotNet が吸収するイメージインデックスが必要
                        With objItem
                            '-- Add item
                            .SubItems.Add(objAbbr.DispAbbrNo) 'Add on change display
                            .SubItems.Add(objAbbr.Name)
                            .SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                            .SubItems.Add(myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo))
                            .Tag = (objAbbr)
                        End With
                        '---Add hashtable
                        myAbbrList.Add(objAbbr.DispAbbrNo, myEntryCount)
                        'Count entry
                        myEntryCount = myEntryCount + 1
                    End If
                Next objAbbr
            End If

            ' Pairs with BeginUpdate above so the list repaints once after all rows are added.
            .EndUpdate()
        End With

        DispEntryCount()

    End Sub

    ''' <summary>
    ''' Decides whether an entry may be offered for this group. Non-registered entries are always
    ''' rejected. A "Scan" group accepts Box, Ftp, Email and Smb entries. A "Fax" group follows the
    ''' model-dependent rules below, and any other SendGroup value rejects everything.
    ''' </summary>
    Private Function IsAbbrView(ByVal objAbbr As DataObjectV23.Device.Address.CAbbr) As Boolean

        If Not objAbbr.IsEntry Then Return False

        Dim objSendModeType As DataObjectV23.Device.Common.CEnumDefine.SendModeType
        Dim blnRet As Boolean

        objSendModeType = objAbbr.WhatIsMySendMode
        blnRet = False

        With myEditGroupAbbr
            Select Case .SendGroup
                ' Scan groups ignore device support checks and model; only the entry's send mode
                ' matters.
                Case "Scan"
                    '-- Scan(Send)System
                    Select Case objSendModeType
                        Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.Box, _
                             DataObjectV23.Device.Common.CEnumDefine.SendModeType.Ftp, _
                             DataObjectV23.Device.Common.CEnumDefine.SendModeType.Email, _
                             DataObjectV23.Device.Common.CEnumDefine.SendModeType.Smb
                            Return True
                        Case Else : Return False
                    End Select
                ' For example, on a Monochrome group an IFax entry is shown only when
                ' IsSupportIfax returns True for myDeviceInfo. blnRet starts False, so an
                ' unsupported feature returns False.
                Case "Fax"
                    ' Monochrome fax groups always accept email, fax and box entries.
                    ' IFax, IP and SIP entries appear only when the device supports them.
                    If .WhatIsMyTargetModel = DataObjectV23.Device.Common.CEnumDefine.TargetModelType.Monochrome Then

                        '-- Fax System
                        Select Case objSendModeType
                            Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.Email, _
                                 DataObjectV23.Device.Common.CEnumDefine.SendModeType.Fax, _
                                 DataObjectV23.Device.Common.CEnumDefine.SendModeType.Box
                                Return True
                            Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.IFax
                                If myParameterInfo.IsSupportIfax(myDeviceInfo) Then
                                    blnRet = True
                                End If
                                Return blnRet
                            Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                                If myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) Then
                                    blnRet = True
                                End If
                                Return blnRet
                            Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.SipFax
                                If myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
                                    blnRet = True
                                End If
                                Return blnRet
                            Case Else : Return False
                        End Select

                    ' Both the group and the entry must be Color models, and only IP and SIP fax
                    ' entries qualify. Other model combinations fall through to False.
                    ElseIf .WhatIsMyTargetModel = DataObjectV23.Device.Common.CEnumDefine.TargetModelType.Color AndAlso _
                           objAbbr.WhatIsMyTargetModel = DataObjectV23.Device.Common.CEnumDefine.TargetModelType.Color Then
                        Select Case objSendModeType
                            Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                                If myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) Then
                                    blnRet = True
                                End If
                                Return blnRet
                            Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.SipFax
                                If myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
                                    blnRet = True
                                End If
                                Return blnRet
                            Case Else : Return False
                        End Select
                    End If
                ' Unknown send groups fall through to the final Return False, leaving the list
                ' empty.
                Case Else

            End Select

        End With

        Return False

    End Function
#End Region

#Region " #Private - TransferData - "

    ''' <summary>
    ''' Replaces the group's AbbrNoList with a new list rather than merging, so entries unmarked in
    ''' the dialog are dropped. Numbers are taken from the Number column of rows marked selected.
    ''' </summary>
    Private Sub GUIToObject(ByVal objEditGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr)

        With objEditGroupAbbr

            .Name = Me.txtName.Text
            .AbbrNoList = New DataObjectV23.Device.Address.Parameter.CAbbrNoList()
            If lstAbbr.Items.Count > 0 Then
                For i As Integer = 0 To (lstAbbr.Items.Count - 1)
                    If lstAbbr.Items(i).SubItems(SUBITEM_EDIT_MODE).Text = SELECTED_TEXT_SELECT Then
                        ' CInt then ToString normalises the displayed number, e.g. "007" becomes
                        ' "7". The column text must be numeric, or CInt throws
                        ' InvalidCastException.
                        .AbbrNoList.Add(CInt(lstAbbr.Items(i).SubItems(SUBITEM_NUMBER).Text).ToString)
                    End If
                Next i
            End If

        End With

    End Sub

#End Region

#Region " #Private - EventHandler - "

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Search is enabled whenever the list has rows. Unselect is enabled if any highlighted row is
    ''' marked, and Select if any highlighted row is unmarked. For example, highlighting two marked
    ''' rows and one unmarked row enables both.
    ''' </summary>
    Private Sub SetButtonEnabled()

        Dim i As Integer
        Dim intSelect, intUnSelect As Integer

        With Me.lstAbbr

            If .Items.Count = 0 Then
                EnableSearchButton(False)
                EnableSelectButton(False)
                EnableUnSelectButton(False)
            Else
                EnableSearchButton(True)

                If .SelectedItems.Count = 0 Then
                    EnableSelectButton(False)
                    EnableUnSelectButton(False)
                Else
                    '-- Get Select Record Count
                    For i = 0 To (.SelectedItems.Count - 1)
                        ' Compares the item's Text, which is the SUBITEM_EDIT_MODE column; text
                        ' matching neither marker counts toward neither button.
                        Select Case .SelectedItems(i).Text
                            Case SELECTED_TEXT_SELECT : intSelect += 1
                            Case SELECTED_TEXT_UNSELECT : intUnSelect += 1
                        End Select
                    Next

                    '-- Set btnUnselect Button Enable Property.
                    If intSelect > 0 Then
                        EnableUnSelectButton(True)
                    Else
                        EnableUnSelectButton(False)
                    End If

                    '-- Set btnSelect Button Enable Property.
                    If intUnSelect > 0 Then
                        EnableSelectButton(True)
                    Else
                        EnableSelectButton(False)
                    End If

                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns True as soon as any row, highlighted or not, carries the selected marker; an empty
    ''' list gives False.
    ''' </summary>
    Private Function FoundSelectedItem() As Boolean

        Dim i As Integer

        With lstAbbr

            If .Items.Count > 0 Then
                For i = 0 To (.Items.Count - 1)
                    If .Items(i).SubItems(SUBITEM_EDIT_MODE).Text = SELECTED_TEXT_SELECT Then
                        Return True
                    End If
                Next i
            End If

        End With

        Return False

    End Function

    ''' <summary>
    ''' Each Enable helper sets a toolbar button and its context-menu item together, so the menu
    ''' entries forwarding via PerformClick stay in step with the buttons.
    ''' </summary>
    Private Sub EnableSelectButton(ByVal blnEnabled As Boolean)
        btnSelect_Acs.Enabled = blnEnabled
        mnuSelect.Enabled = blnEnabled
    End Sub
    Private Sub EnableUnSelectButton(ByVal blnEnabled As Boolean)
        btnUnselect_Acs.Enabled = blnEnabled
        mnuUnSelect.Enabled = blnEnabled
    End Sub
    Private Sub EnableSearchButton(ByVal blnEnabled As Boolean)
        btnSearch_AcsD.Enabled = blnEnabled
        mnuSearch.Enabled = blnEnabled
    End Sub

    Private Sub lstAbbr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAbbr.DoubleClick
        SetButtonEnabled()
    End Sub

    Private Sub lstAbbr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAbbr.KeyUp
        SetButtonEnabled()
    End Sub

    Private Sub lstAbbr_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAbbr.MouseUp
        SetButtonEnabled()
    End Sub

    ''' <summary>
    ''' The keyword is loaded from and saved back to myParameterInfo, so the next search in this or
    ''' another dialog sharing that object starts with the last word used. The dialog is disposed
    ''' explicitly because ShowDialog does not dispose it.
    ''' </summary>
    Private Sub btnSearch_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch_AcsD.Click

        With New GUI.Common.FFindKeyWord(myParameterInfo.MessageBoxTitle, myParameterInfo.HelpFolderPath, Me.lstAbbr, _
                                         0, 2, "")
            .FindWord = myParameterInfo.FindKeyWord
            .ShowDialog()

            myParameterInfo.FindKeyWord = .FindWord
            .Dispose()
        End With

        ' Returns focus to the list so keyboard selection continues where the search left off.
        lstAbbr.Focus()

    End Sub

    Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

        Dim i As Integer
        Dim intCnt As Integer = 0
        Dim intLimitCnt As Integer = CInt(DefAddress_GroupAbbr.AbbrNoList.ArraySize.Max)

        Dim intBoxCnt As Integer = 0

        Dim strWork As String

        With lstAbbr
            For i = 0 To (.Items.Count - 1)
                With .Items(i)
                    ' Counts the rows that would be marked after this click: rows already marked
                    ' plus rows now highlighted, each counted once. For example, 3 marked plus 2
                    ' highlighted unmarked gives 5.
                    If .Selected Or .SubItems(SUBITEM_EDIT_MODE).Text = SELECTED_TEXT_SELECT Then
                        intCnt += 1
                        '-- BOXアドレスのカウント
                        If CType(.Tag, DataObjectV23.Device.Address.CAbbr).IsSendModeTypeBox Then
                            intBoxCnt += 1
                        End If
                    End If
                End With
            Next
        End With

        ' At most one Box entry may be in the group. The check runs before the count limit, and
        ' nothing is marked when either check fails.
        If intBoxCnt > 1 Then
            '-- 複数選択不可メッセージ処理
            myMessageBox.ShowErrorMsg("Message_FailedSelectedMultiBoxAbbr")
            Exit Sub
        End If

        'ユーザーが選択した数と既にグループに選択されている件数の合計が、
        '宛先アドレス帳の最大件数を超えている場合は、エラーメッセージを表示する
        If intCnt > intLimitCnt Then
            '-- エラーメッセージ処理
            strWork = CResource.GetResource("Message_FailedAbbrListLimitOver")
            ' The first argument is the excess and the second the limit. For example, a limit of
            ' 100 with 105 selected fills the message with "5" and "100".
            strWork = String.Format(strWork, (intCnt - intLimitCnt).ToString, intLimitCnt.ToString)
            myMessageBox.ShowErrorMsgJapanese(strWork)
            Exit Sub
        End If

        SetSelection(SELECTED_TEXT_SELECT)
    End Sub

    Private Sub btnUnselect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnselect_Acs.Click
        SetSelection(SELECTED_TEXT_UNSELECT)
    End Sub

    ''' <summary>
    ''' Writes the marker into only the highlighted rows. The count label and button states are then
    ''' refreshed, because both depend on the markers just changed.
    ''' </summary>
    Private Sub SetSelection(ByVal strSelect As String)

        Dim i As Integer

        With lstAbbr
            If .SelectedItems.Count > 0 Then
                For i = 0 To (.SelectedItems.Count - 1)
                    .SelectedItems(i).SubItems(SUBITEM_EDIT_MODE).Text = strSelect
                Next i
            End If
        End With

        DispEntryCount()
        SetButtonEnabled()
    End Sub

    ''' <summary>
    ''' Counts marked rows across the whole list, not just highlighted ones; this is the numerator
    ''' of the count label.
    ''' </summary>
    Private Function CountSelection() As Integer

        Dim i As Integer
        Dim intSelectCount As Integer = 0

        With lstAbbr
            If .Items.Count > 0 Then
                For i = 0 To (.Items.Count - 1)
                    If .Items(i).SubItems(SUBITEM_EDIT_MODE).Text = SELECTED_TEXT_SELECT Then
                        intSelectCount += 1
                    End If
                Next i
            End If
        End With

        CountSelection = intSelectCount

    End Function
    ''' <summary>
    ''' Produces "selected / shown" followed by the unit. For example, 3 marked of 10 shown with
    ''' unit text "items" gives "3 / 10 items".
    ''' </summary>
    Private Sub DispEntryCount()
        '----------------------------------------------------------------------
        ' 機能：登録件数を表示する
        '  備考：
        '----------------------------------------------------------------------
        lblItemDisplay.Text = CStr(CountSelection) & mySpltUnit & CStr(myEntryCount) & myItemUnit
    End Sub

    Private Sub FSingleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ObjectToGUI()
    End Sub

    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '----------------------------------------------------------------------
        ' 機能：キー押下イベント
        '  備考：Alt+F4キーが押されたらフォームを閉じる
        '----------------------------------------------------------------------
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            ' Goes through the Cancel button so the dialog ends with DialogResult.Cancel, the same
            ' as clicking Cancel.
            Me.btnCancel.PerformClick()
        End If
    End Sub

    Private Sub mnuSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        btnSelect_Acs.PerformClick()
    End Sub

    Private Sub mnuUnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnSelect.Click
        btnUnselect_Acs.PerformClick()
    End Sub

    Private Sub mnuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearch.Click
        btnSearch_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' ByRef lets the caller see the replaced resource key. An AbbrNoList size error at array point
    ''' 0 is reported as "Error_NoSelectItem", while other error items keep the key passed in. Only
    ''' a Name error moves focus, to txtName, and every case ends by showing the message with
    ''' Validater's format values.
    ''' </summary>
    Private Sub SetFocusErrorControl(ByRef strErrorResource As String)
        Select Case Validater.ErrorItem_GROUP_ABBR
            Case GROUP_ABBR.Name
                txtName.Focus()
            Case GROUP_ABBR.GroupAbbrNo

            Case GROUP_ABBR.SendGroup

            Case GROUP_ABBR.AbbrNoList_ArraySize
                If Validater.ErrorArrayPoint = 0 Then strErrorResource = "Error_NoSelectItem"

            Case GROUP_ABBR.AbbrNoList_AbbrNo
        End Select

        myMessageBox.ShowErrorMsgBackDetail(strErrorResource, Validater.ErrorFormatPatternValue)
    End Sub

#End Region

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help through the same HelpProvider1 that SetFormStyle was given in myInit, along
        ' with the help folder path.
        Call CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

End Class

End Namespace
