' Shows the program keys held in m_DeviceInfo.DeviceData.Address.ProgramKeyCollection in a
' ListView and lets the user edit, delete, copy and paste them, hiding rows whose send mode is
' unchecked in the send-mode filter. Each row's Tag holds the key's KeyNo minus one, and every
' action maps a row back to its slot through that index before it reads or replaces the key. Copy
' fills a private buffer of key copies, and paste later writes them into rows without an entry,
' starting at the first selected row and moving down the list. After an edit, delete or paste the
' counts are recomputed, the affected rows are redrawn, SetButtonsEnabled resets the buttons and
' the parent window's menu items, and UpdateTree is called on m_ParameterInfo. An edit's result is
' compared with a baseline built from the same slot in DeviceDataB02 to decide which EditFlag the
' slot ends with.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' The handlers share the copy buffer and the two counts set by GetDataCount, and SetButtonsEnabled
''' reads all three; the edit, delete and paste handlers therefore call GetDataCount before
''' SetButtonsEnabled so that the copy and paste checks see the new empty count.
''' </summary>
Public Class MfpProgramKeySetting

    '**************************************************************************************************
    '* クラス名      : MfpProgramKeySetting
    '*
    '* 機能          : プログラムキーのボタンの配置、イベント処理(選択、表示)を行うコントロール
    '*
    '**************************************************************************************************
#Region "メンバー変数"

    ''' <summary>
    ''' Buffer of copied keys, written by the Copy button and read by paste and by IsExistCopyData
    ''' and GetSelectedRowStatus; each copy replaces it with a new collection, and Load resets it to
    ''' empty.
    ''' </summary>
    Private myProgramKeyCopyCollection As CProgramKeyCollection
    ''' <summary>
    ''' Message box titled with m_ParameterInfo.MessageBoxTitle, used for the delete confirmation
    ''' and the paste errors and questions.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Wraps clbSendModeFilter; IsView asks it whether a send mode is currently checked.
    ''' </summary>
    Private myFilter As CFilter

    ''' <summary>
    ''' Unit suffix for the count label: a space plus the label's designer text, read in myInit
    ''' before DispEntryCount first overwrites that label.
    ''' </summary>
    Private myItemUnit As String
    Private mySpltUnit As String
    ''' <summary>
    ''' Number of empty slots as reported by Utility.CProgramKey.DataCount; GetSelectedRowStatus
    ''' compares it with the number of selected rows holding data to decide whether copying is
    ''' allowed.
    ''' </summary>
    Private myEmptyCount As Integer

    ''' <summary>
    ''' Number of registered keys from DataCount; shown in the count label and used to turn Find off
    ''' when it is zero.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Send-mode names passed to CreateSendModeList in myInit; the filter is built from it, and its
    ''' last element is the mode IsView checks for keys without an entry.
    ''' </summary>
    Private mySendModeList As String()

#End Region

#Region "初期化処理"

    '**********************************************************************
    '* 機能     : コンストラクタ
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

        ' myInit runs only after InitializeComponent because it uses designer-created controls
        ' such as clbSendModeFilter, lstProgramKey and lblProgramItemCount.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        myInit()

    End Sub

    '**********************************************************************
    '* 機能     : フォーム初期処理
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Sub myInit()

        ' The buffer starts empty, so IsExistCopyData keeps Paste disabled until Copy has stored
        ' something.
        myProgramKeyCopyCollection = New CProgramKeyCollection
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' The filter is created over the designer's checked list box here but is filled only after
        ' the send-mode list is built below, since Initialize needs mySendModeList.
        myFilter = New CFilter(Me.clbSendModeFilter, m_ParameterInfo)

        'ラベル、ボタンにツールチップ表示と、マルチリソース設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

        'メニューリソース設定
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        '送信モードの一覧を取得
        Utility.CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", m_DeviceInfo)

        'リストビューの初期化
        InitListView()

        'フィルタ項目の初期化
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

        'アイテム数) / ( 最大数  の',' / '用文字列の取得
        myItemUnit = Space(1) & lblProgramItemCount.Text
        ' With 12 entries in a 100-slot collection, DispEntryCount later writes "12 / 100 "
        ' followed by the label's original text.
        mySpltUnit = Space(1) & "/" & Space(1)

        'フィルタのチェック時のイベントをセット
        AddHandler clbSendModeFilter.ItemCheck, AddressOf Me.clbSendModeFilter_ItemCheck
        ' The ItemCheck handler just above is attached only after myFilter.Initialize, so check
        ' changes made while the filter is built do not reach clbSendModeFilter_ItemCheck and
        ' rebuild the list early; KeyUp and MouseUp refresh the buttons after selection changes,
        ' and DoubleClick routes to the Edit button.
        AddHandler lstProgramKey.MouseUp, AddressOf Me.lstProgramKey_MouseUp
        AddHandler lstProgramKey.KeyUp, AddressOf Me.lstProgramKey_KeyUp
        AddHandler lstProgramKey.DoubleClick, AddressOf Me.lstProgramKey_DoubleClick

    End Sub

#End Region

#Region "フィルタリスト"

    ''' <summary>
    ''' リストビューの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        'リストビューのコンテキストメニューの設定
        CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, ctlIconList.Items, True)

        '選択されている項目に応じて表示列数が変わるため、この処理が必要
        Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)

    End Sub

    ''' <summary>
    ''' 項目を表示するのか判定する。
    ''' </summary>
    ''' <param name="objProgramKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean

        ' A key with an entry is shown only when its own send mode is checked in the filter.
        If objProgramKey.IsEntry() Then

            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)

        Else

            ' A key without an entry is checked against the last element of mySendModeList rather
            ' than its own mode, so all such rows are shown or hidden together; with five modes
            ' listed, the check uses index 4.
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))

        End If

    End Function

    '**************************************************************************************************
    '* Method:     GetItemData
    '*
    '* Parameters: objAbbrCollection : 短縮宛先リストへのパス
    '*             objProgramKey : プログラム中継の短縮情報
    '*             intItemNo : アイテムNo
    '*
    '* Return:     
    '*   - プログラムグループの短縮情報
    '*
    '* Description:
    '*   引数を元にリストビューに表示する項目を取得する
    '*
    '* Note:
    '**************************************************************************************************
    Private Function GetItemData(ByVal objProgramKey As CProgramKey, _
                                 ByVal intItemNo As Integer, _
                                 ByVal objAbbrCollection As CAbbrCollection, _
                                 ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String

        ' intItemNo is the ItemNo of a column setting in ProgramKeyListColumn, not the column's
        ' position on screen: 0 status, 1 display key number, 2 name, 3 send-mode name, 4 address
        ' text.
        Select Case intItemNo
            Case 0
                '状態
                Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
            Case 1
                '短縮番号
                Return objProgramKey.DispKeyNo
            Case 2
                '短縮名称
                Return objProgramKey.Name
            Case 3
                '送信モード
                Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, _
                                                    objProgramKey.IsEntry())
            Case 4
                '宛先
                Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, _
                                                            objAbbrCollection, objGroupAbbrCollection)
            ' Any other ItemNo gives an empty cell, so a column setting with an unknown number
            ' shows blank text instead of failing.
            Case Else
                Return ""
        End Select

    End Function

    '**************************************************************************************************
    '* Method:     DispListView
    '*
    '* Parameters: 
    '*
    '* Return:     
    '*
    '* Description:
    '*   リストビューの表示
    '* 
    '* Note:
    '**************************************************************************************************
    Public Sub DispListView()

        'カーソルの形を「待機」に設定
        Me.Cursor = Cursors.WaitCursor

        With lstProgramKey
            ' BeginUpdate stops redrawing while the whole list is rebuilt; the matching EndUpdate
            ' below must be reached for the list to paint again.
            .BeginUpdate()

            ' The list is rebuilt from scratch on every call, so filtered rows vanish and the
            ' previous selection is lost. The sorter is then dropped so rows stay in collection
            ' order, the order the paste search relies on when it walks downward to find empty
            ' rows.
            .Items.Clear()

            'ソートの解除
            .ListViewItemSorter = Nothing

            ' Every slot is visited, empty or not; only IsView decides whether it gets a row.
            For Each objProgramKey As CProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                'フィルタ
                If IsView(objProgramKey) Then
                    ' Items.Add with text and image index returns the new ListViewItem, which the
                    ' With block fills: its own text is the status, then one subitem per visible
                    ' column, and Tag gets KeyNo minus one, so KeyNo "7" maps to object index 6.
                    With .Items.Add(GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), _
                                    ctlIconList.GetImageIndex(objProgramKey))

                        'その他の項目の設定
                        For j As Integer = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            ' Hidden columns get no subitem, so subitem positions follow visible
                            ' columns only; with columns 1 and 3 visible and 2 hidden, subitem 1
                            ' holds column 1's data and subitem 2 holds column 3's.
                            ' DispListViewItem repeats this mapping and must stay in step with it.
                            If m_ParameterInfo.ProgramKeyListColumn(j).ColumnVisible Then
                                .SubItems.Add(GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(j).ItemNo, _
                                                          m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next

                        'Tagに登録されているオブジェクトのインデックスを設定
                        .Tag = CInt(objProgramKey.KeyNo) - 1

                    End With
                End If

            Next

            .EndUpdate()

            ' After the Clear above nothing is selected, so the first row is selected whenever the
            ' list has rows and SetButtonsEnabled below sees exactly one selection. GetDataCount
            ' runs after SetButtonsEnabled here, so the buttons use the counts from the previous
            ' GetDataCount call.
            If .Items.Count > 0 AndAlso _
                .SelectedItems.Count = 0 Then
                '最初の行を選択する
                .Items(0).Selected = True
            End If

        End With
        'ボタンの制御
        SetButtonsEnabled()

        'データ件数の取得
        GetDataCount()

        'カーソルを通常の形に戻す
        Me.Cursor = Cursors.Default

    End Sub

    '**************************************************************************************************
    '* Method:     DispListViewItem
    '*
    '* Parameters: intIndex : リストビューのインデックス
    '*             intObjectIndex : アドレスオブジェクトのインデックス
    '*     
    '* Return:     
    '*
    '* Description:
    '*   リストビューの項目の再表示
    '* 
    '* Note:
    '**************************************************************************************************
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        'アドレスオブジェクトのインデックス
        Dim intObjectIndex As Integer = GetObjectIndex(objListViewItem)
        'アドレスオブジェクト
        Dim objProgramKey As CProgramKey = Me.GetObject(intObjectIndex)
        ' j counts subitem positions while i walks every configured column; this relies on the row
        ' having been created by DispListView with the same visible columns, since SubItems(j) is
        ' indexed directly.
        Dim j As Integer

        With objListViewItem
            ' The icon is recomputed from the key along with the text, so a row redrawn after
            ' edit, delete or paste matches the key's new data.
            .ImageIndex = ctlIconList.GetImageIndex(objProgramKey)

            j = 0
            ' Position 0 is the item's own text, filled with the status exactly as DispListView
            ' fills it.
            .SubItems(j).Text = GetItemData(objProgramKey, 0, _
                                              m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)

            For i As Integer = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                    j += 1
                    .SubItems(j).Text = GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, _
                                                              m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                End If
            Next
        End With


    End Sub

    '**************************************************************************************************
    '* Method:     ReDispListView
    '*
    '* Parameters: 
    '*             
    '*
    '* Return:     
    '*
    '* Description:
    '*   リストビューの再表示
    '* 
    '* Note:
    '**************************************************************************************************
    Public Sub ReDispListView()

        With lstProgramKey
            ' An empty list leaves nothing to refresh.
            If .Items.Count <= 0 Then
                Exit Sub
            End If

            ' Only existing rows are redrawn in place; none are added or removed and the filter is
            ' not reapplied, so DispListView is needed when the set of visible keys may change.
            For i As Integer = 0 To .Items.Count - 1
                DispListViewItem(.Items(i))
            Next

        End With

    End Sub

#End Region

#Region "フォームイベント処理"

    '********************************************************************************
    '* 機能        : フォームの幅を変更した時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    '********************************************************************************
    '* 機能        : フォームロード時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub MfpProgramKeySetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The copy buffer is reset on each load, and GetDataCount runs before DispListView so that
        ' the SetButtonsEnabled call inside it already sees current entry and empty counts.
        myProgramKeyCopyCollection = New CProgramKeyCollection

        'データ件数の取得
        GetDataCount()

        'リストビューの表示
        DispListView()

    End Sub

#End Region

#Region "ボタン制御"

    '**************************************************************************************************
    '* Method:     SetButtonsEnabled
    '*
    '* Parameters: 
    '*
    '* Return:     
    '*
    '* Description:
    '*   ボタンの表示、選択設定
    '* 
    '* Note:
    '**************************************************************************************************
    Public Sub SetButtonsEnabled()

        ' bolAnyEnable receives GetSelectedRowStatus's bolEnableEdit result, which is true only
        ' when every selected key's send mode passes IsEnableSendMode.
        Dim bolAllModify As Boolean
        Dim bolAnyEnable As Boolean
        Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataEntry As CParameterInfo.DataExistStatus

        '選択されているアイテムの数で分岐
        Select Case lstProgramKey.SelectedItems.Count
            ' With nothing selected the edit, delete, copy and paste buttons and their menu items
            ' are all off; only Find is decided further down.
            Case 0
                '選択なし
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)
            Case 1
                '1件選択
                'リストボックスの選択されている行のステータスを取得する
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataEntry, _
                                     bolAllModify, bolAnyEnable)

                ' Exactly one row is selected in this branch, so SelectedObject(0) returns a key
                ' rather than Nothing.
                Dim objProgramKey As CProgramKey = SelectedObject(0)

                SetEnabledEditButton(bolAnyEnable)

                ' A slot with data can be deleted and copied but not pasted over; an empty slot
                ' can only receive a paste.
                If objProgramKey.IsExist Then
                    '選択した行にデータが存在する場合
                    SetEnabledDeleteButton(True)
                    ' Copy needs selected data and at least as many empty slots as selected rows
                    ' with data; with 3 such rows and 2 empty slots the status is LimitOver and
                    ' Copy stays off.
                    SetEnabledCopyButton(IsExistRegistedData(objDataEntry) _
                                        And IsEmptyPastedData(objDataEmptyAll))
                    SetEnabledPasteButton(False)
                Else
                    '選択した行にデータが存在しない場合
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    ' Paste needs a non-empty buffer and at least as many empty rows from this row
                    ' to the end of the list as the buffer holds; a buffer of 3 with only 2 empty
                    ' rows gives LimitOver and Paste stays off.
                    SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                End If

            ' With several rows selected, Edit and Paste are always off, and Delete is on when at
            ' least one selected row holds data.
            Case Else
                '複数選択
                'リストボックスの選択されている行のステータスを取得する
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataEntry, _
                                     bolAllModify, bolAnyEnable)

                '1件以上で編集ボタンを無効
                SetEnabledEditButton(False)

                'アイテムがなければ削除と貼り付けボタンを無効にする
                SetEnabledDeleteButton(IsExistRegistedData(objDataEntry))

                ' Copy follows the same data and empty-slot rule as the single-row case, with both
                ' counts taken over all selected rows.
                SetEnabledCopyButton((IsExistRegistedData(objDataEntry)) _
                                     And (IsEmptyPastedData(objDataEmptyAll)))
                SetEnabledPasteButton(False)
        End Select

        '項目が0件の時は検索ボタンを押せなくする
        If (myEntryCount = 0) Then

            ' Find depends only on myEntryCount, that is on the last GetDataCount, not on the
            ' current selection.
            SetEnabledFindButton(False)

        Else

            SetEnabledFindButton(True)

        End If


    End Sub
    '**********************************************************************
    '* 機能     : 登録件数の返り値
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 件数比較の真偽値
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' Any DataExistStatus other than these two falls out of the Select and returns False, the
        ' default value of a Boolean function.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                '未登録
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                '登録済み
                Return True
        End Select
    End Function
    '**********************************************************************
    '* 機能     : 空き件数の返り値
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 件数比較の真偽値
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' As above, any status other than LimitOver and Normal returns False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver         '空き不足
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal               '空きあり
                Return True
        End Select
    End Function
    '**********************************************************************
    '* 機能     : コピー可能データ件数の返り値
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 件数比較の真偽値
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        'コピーデータ件数0なら、空き件数にかかわらず貼り付け不可
        If myProgramKeyCopyCollection.Count = 0 Then
            ' This early exit is needed because objDataEmptyUnder is Normal whenever the buffer
            ' count is 0, as 0 never exceeds the empty-row count; without it an empty buffer would
            ' enable Paste.
            Return False
        End If

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver         '空き件数 < コピー件数　
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal               '空き件数 >= コピー件数　
                Return True
        End Select
    End Function

    '**********************************************************************
    '* 機能     : 編集ボタン、メニューの設定
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        'ボタン
        btnEdit_AcsD.Enabled = blnEnabled
        'コンテキストメニュー
        ctmEdit.Enabled = blnEnabled
        '親のコンテキストメニュー
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    '**********************************************************************
    '* 機能     : 削除ボタン、メニューの設定
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        'ボタン
        btnDelete_Acs.Enabled = bEnabled
        'コンテキストメニュー
        ctmDelete.Enabled = bEnabled
        '親のコンテキストメニュー
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
    '**********************************************************************
    '* 機能     : コピーボタン、メニューの設定
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        'ボタン
        btnCopy_Acs.Enabled = bEnabled
        'コンテキストメニュー
        ctmCopy.Enabled = bEnabled
        '親のコンテキストメニュー
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub
    '**********************************************************************
    '* 機能     : 貼付ボタン、メニューの設定
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        'ボタン
        btnPaste_Acs.Enabled = bEnabled
        'コンテキストメニュー
        ctmPaste.Enabled = bEnabled
        '親のコンテキストメニュー
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub
    '**********************************************************************
    '* 機能     : 検索ボタン、メニューの設定
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        'ボタン
        btnFind_AcsD.Enabled = bEnabled
        'コンテキストメニュー
        ctmSearch.Enabled = bEnabled
        '親のコンテキストメニュー
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

#End Region

#Region "選択オブジェクト取得"

    '**********************************************************************
    '* 機能     : リストボックスの選択されている行のステータス（データ数、編集済みフラグ）を返す
    '*            
    '* 機能説明 : 
    '*            
    '* 返り値   : objDataEmptyAll      : 選択されている行とポイントしている行とその下のプログラムキーの空き件数の関係
    '*                                    CParameterInfo.DataEmptyStatus.LimitOver         '空き件数 < 選択行数
    '*                                    CParameterInfo.DataEmptyStatus.Normal            '空き件数 >= 選択行数
    '*                                    
    '*            objDataEmptyUnder    : ポイントしている行とその下のプログラムキーの空き件数とコピーデータ件数
    '*                                    CParameterInfo.DataEmptyStatus.LimitOver         '空き件数 < コピー件数
    '*                                    CParameterInfo.DataEmptyStatus.Normal            '空き件数 >= コピー件数
    '*            objDataExist     : 選択されている行のデータの有無
    '*                                    CParameterInfo.DataExistStatus.ExistEntryData    'データあり　
    '*                                    CParameterInfo.DataExistStatus.NoEntryData　     'データなし
    '*            bolAllEdited     : 選択されている行が全て編集済みかの真偽
    '* 
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolEnableEdit As Boolean)
        ' Must be called with at least one row selected, because the paste count below reads
        ' SelectedIndices(0); every ByRef output is assigned on each call.
        Dim EntryCount As Integer = 0
        ' ExistCount is compared with myEmptyCount: with 4 selected rows holding data and 4 empty
        ' slots the status is still Normal, while with 5 it becomes LimitOver.
        Dim ExistCount As Integer = 0
        ' EmptyCountUnder counts rows without data from the first selected row to the last row of
        ' the list; only list items are scanned, so keys hidden by the filter are not counted.
        Dim EmptyCountUnder As Integer = 0
        ' ModeCount counts selected keys whose send mode IsEnableSendMode accepts; bolEnableEdit
        ' is true only when it equals the number of selected rows.
        Dim ModeCount As Integer = 0

        '選択されている行からデータありの行数を取得
        For i As Integer = 0 To lstProgramKey.SelectedItems.Count - 1 Step 1
            
            Dim objProgramKey As CProgramKey = SelectedObject(i)

            ' IsEntry and IsExist are counted separately: EntryCount feeds bolAllEdited, while
            ' ExistCount feeds objDataExist and objDataEmptyAll.
            If (objProgramKey.IsEntry) Then
                EntryCount += 1
            End If
            If (objProgramKey.IsExist) Then
                ExistCount += 1
            End If
            If m_ParameterInfo.IsEnableSendMode("", objProgramKey.SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, _
                                               SelectedObject(i)) Then
                ModeCount += 1
            End If

        Next

        '空き件数と選択項目の行数を比較して、objDataEmptyAllに渡す
        If ExistCount > myEmptyCount Then
            '空き件数 < 登録済み件数
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            '空き件数 >= 登録済み件数
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If
        'データの有無うを求めて、objDataExistに渡す
        If ExistCount = 0 Then
            'データが一件もない場合、データなし
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            '少なくともデータが１件でもあればデータあり
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        'editflagの確認
        If EntryCount = lstProgramKey.SelectedItems.Count Then
            'すべて編集済である
            bolAllEdited = True
        Else
            '編集済でない行が一行でもある
            bolAllEdited = False
        End If

        'ペースト件数
        For i As Integer = lstProgramKey.SelectedIndices(0) To lstProgramKey.Items.Count - 1 Step 1
            'データがない時は、ペースト件数をカウント
            If Not (Me.GetObject(GetObjectIndex(lstProgramKey.Items(i))).IsExist) Then
                ' Each row is mapped to its slot through its Tag before IsExist is tested; with
                ' the first selected row at list index 5 in a 10-row list, rows 5 to 9 are
                ' examined.
                EmptyCountUnder += 1
            End If
        Next

        'コピー件数と貼り付け可能数を比較して、objDataEmptyUnderに渡す
        If myProgramKeyCopyCollection.Count > EmptyCountUnder Then
            'コピー件数 > 貼り付け可能数
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            'コピー件数 <= 貼り付け可能数
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        '選択されている行が編集できるかの真偽
        If ModeCount = lstProgramKey.SelectedItems.Count Then
            '編集できるかの真
            bolEnableEdit = True
        Else
            '編集できるかの偽
            bolEnableEdit = False
        End If

    End Sub

    '**************************************************************************************************
    '* Method: GetObject
    '*
    '* Parameters: 
    '*   - index : 参照位置
    '*
    '* Return:     
    '*
    '* Description:
    '*   指定位置の参照要素を取得する
    '*
    '* Note:
    '**************************************************************************************************
    Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' intObjectIndex is the zero-based slot index taken from a row's Tag, not a list
            ' position; the slot is read from the collection on every call, so its current
            ' contents are returned.
            Return Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramKey)
            ' The setter replaces the slot in DeviceData; the edit handler uses it to store the
            ' dialog's result.
            Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    '**************************************************************************************************
    '* Method:     GetObjectIndex
    '*
    '* Parameters: objListViewItem : リストビューのインデックス
    '*
    '* Return:     
    '*
    '* Description:
    '*   リストビューのインデックスに対応するアドレスオブジェクトのインデックスを返す
    '*
    '* Note:
    '**************************************************************************************************
    Private Function GetObjectIndex(ByVal objListViewItem As ListViewItem) As Integer
        ' Tag holds KeyNo minus one as set in DispListView, so the row for KeyNo "3" yields 2.
        Return CInt(objListViewItem.Tag)
    End Function


    '**********************************************************************
    '* 機能     : 選択されている項目のプログラムキーオブジェクトのコレクションを返す
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey

        'リストビューの選択インデックスからで該当するオブジェクトのインデックスを取得
        Dim intObjIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        ' -1 from SelectedObjectIndex means no row is selected, which is passed on as Nothing.
        If intObjIndex < 0 Then
            Return Nothing
        Else
            Return GetObject(intObjIndex)
        End If

    End Function

    '**************************************************************************************************
    '* Method:     SelectedObjectIndex
    '*
    '* Parameters: intSelectedIndex : リストビューの選択インデックス
    '*
    '* Return:     
    '*
    '* Description:
    '*   リストビュー上で選択されているアイテムの対応するオブジェクトへのインデックスを返す
    '* 
    '* Note:
    '**************************************************************************************************
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        If Me.lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        End If

        ' intSelectedIndex is a position within SelectedItems, not within the whole list; 0 is the
        ' first selected row.
        Return GetObjectIndex(Me.lstProgramKey.SelectedItems.Item(intSelectedIndex))

    End Function

#End Region

#Region "件数表示"

    '********************************************************************************
    '* 機能        : データ件数の取得
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Public Sub GetDataCount()

        Dim intNoEmptyCount As Integer

        ' DataCount receives the collection and the count variables, and the entry and empty
        ' counts it leaves in the fields are reused by SetButtonsEnabled until the next call.
        Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intNoEmptyCount)

        DispEntryCount(myEntryCount)

    End Sub

    '********************************************************************************
    '* 機能        : 登録件数の表示
    '*
    '* 機能説明    : 表示されるアイテムの件数を「件数/最大件数 件」型式で表示
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' The figure after the slash is the size of the whole collection, not the number of
        ' visible rows; 12 entries in 100 slots shows "12 / 100" followed by myItemUnit.
        Me.lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit & m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count & myItemUnit
    End Sub

#End Region

#Region "ボタンイベント"

    '********************************************************************************
    '* 機能        : 検索ボタンクリック時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

        ' The dialog works on lstProgramKey itself and gets two column choices that GetFindColumn
        ' takes from the column settings.
        Dim objFind As New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, _
                                        lstProgramKey, m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn), _
                                        m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), "")

        With objFind
            ' The keyword is kept in m_ParameterInfo both ways, so the next search opens with the
            ' word used last.
            .FindWord = m_ParameterInfo.FindKeyWord
            .ShowDialog()
            m_ParameterInfo.FindKeyWord = .FindWord
            ' Dispose is called explicitly because a form shown with ShowDialog is not disposed
            ' when it closes; SetButtonsEnabled then matches the buttons to whatever rows are
            ' selected afterwards.
            .Dispose()
        End With

        'ボタンの制御
        SetButtonsEnabled()

    End Sub

    '**********************************************************************
    '* 機能     : 変更前のデータを編集元オブジェクトとして返す
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey

        ' Reads the same slot index from DeviceDataB02 rather than DeviceData and returns the
        ' element itself; CreateOriginalInfo takes a Copy before using it as a baseline.
        Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection.Item(intIndex)

    End Function
    '**********************************************************************
    '* 機能     : 編集ダイアログに渡す編集前のオブジェクトを返す
    '*
    '* 機能説明 : 
    '*            
    '* 返り値   : 
    '*
    '* 機能 ID  : 
    '*
    '* 備考     :
    '**********************************************************************
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, _
                                        ByVal objEditProgramKey As CProgramKey) As CProgramKey

        ' This builds the baseline the edit result is compared with. A slot whose DeviceDataB02
        ' entry is NonData gets a default-settings copy of the edited key flagged NonData. A NoEditData
        ' entry whose edited key is DeleteData gets a default-settings copy flagged NoEditData.
        ' Everything else gets a copy of the DeviceDataB02 entry.
        Select Case GetOriginalInfo(intIndex).EditFlag
            Case EEditFlag.NonData
                Dim objOriginal As CProgramKey = objEditProgramKey.Copy
                Utility.CProgramKey.SettingDefault(objOriginal)
                objOriginal.EditFlag = EEditFlag.NonData
                Return objOriginal
            Case EEditFlag.NoEditData
                Select Case objEditProgramKey.EditFlag
                    Case EEditFlag.DeleteData
                        Dim objOriginal As CProgramKey = objEditProgramKey.Copy
                        Utility.CProgramKey.SettingDefault(objOriginal)
                        objOriginal.EditFlag = EEditFlag.NoEditData
                        Return objOriginal
                End Select
                Return GetOriginalInfo(intIndex).Copy
            Case Else
                Return GetOriginalInfo(intIndex).Copy
        End Select

    End Function

    '***************************************************************************************
    '* 機能　       : [編集]ボタンがクリックされた時の処理(単一選択時のみ)
    '*
    '* 機能説明     : [編集]ボタンがクリックされた時の処理
    '*                データありのとき単一編集ダイアにジャンプ
    '*                未登録のとき選択タイプダイアログ
    '*                "キャンセル：-1"　"OK:0"　"編集ダイアログ実行:1"
    '*
    '* 返り値       : 
    '*
    '* 機能ID       : 
    '*
    '* 備考         : 
    '*
    '****************************************************************************************
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        '構造体の設定、表示
        Dim objEdit As New FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
        '選択項目のインデックス番号の取得
        Dim index As Integer = Me.SelectedObjectIndex(0)

        'アイテム生成
        Dim intSelect As Integer = 0
        ' Edit expects exactly one selected row. intSelect stays 0 for a slot with data, becomes 1
        ' when a mode is chosen for an empty slot, and -1 when that choice is cancelled, which
        ' skips the edit dialog.
        If Not Me.SelectedObject(0).IsExist Then
            'データなしプログラムキー選択
            Dim objSelect As New FSelectMode(m_ParameterInfo, m_DeviceInfo)
            With objSelect
                ' The select dialog gets a copy, so cancelling it leaves the slot untouched.
                .EditProgramKey = Me.GetObject(index).Copy  'データ受け渡し
                If .ShowDialog() = DialogResult.OK Then     'ダイアログ起動
                    intSelect = 1
                    ' The key returned by FSelectMode, not the slot, is what the edit dialog edits
                    ' and what the baseline is built from.
                    objEdit.EditProgramKey = .EditProgramKey
                Else
                    intSelect = -1
                End If
                .Dispose()
            End With
        End If

        '編集ダイアログ起動
        If intSelect > -1 Then
            With objEdit
                If intSelect = 0 Then
                    ' For a slot with data the dialog also edits a copy; the collection changes
                    ' only when the result is stored after OK.
                    .EditProgramKey = Me.GetObject(index).Copy    'データ受け渡し
                End If

                ' The baseline is built from the key the dialog is about to edit, so for an empty
                ' slot it reflects the mode chosen in FSelectMode.
                Dim objOriginal As CProgramKey = CreateOriginalInfo(index, .EditProgramKey)

                .OriginalProgramKey = objOriginal    '編集元オブジェクトの設定

                ' On Cancel nothing is stored, but the button refresh, dispose, focus and
                ' UpdateTree calls below still run.
                If .ShowDialog = DialogResult.OK Then

                    '編集結果の格納
                    Dim objOriginalFlag As EEditFlag = objOriginal.EditFlag
                    ' If the result equals the baseline, the slot returns to the baseline's flag.
                    ' Otherwise a NoEditData baseline becomes UpdateData and a NonData baseline becomes
                    ' CreateData. Other flags keep whatever the dialog set.
                    If .EditProgramKey.Equals(objOriginal) Then
                        .EditProgramKey.EditFlag = objOriginalFlag
                    Else
                        Select Case objOriginalFlag
                            Case EEditFlag.NoEditData
                                .EditProgramKey.EditFlag = EEditFlag.UpdateData
                            Case EEditFlag.NonData
                                .EditProgramKey.EditFlag = EEditFlag.CreateData
                        End Select
                    End If

                    ' The result replaces the slot through GetObject's setter; the selected row
                    ' still maps to the same slot because its Tag is unchanged, so the counts and
                    ' then that row are refreshed.
                    Me.GetObject(index) = .EditProgramKey

                    '件数の表示
                    Me.GetDataCount()

                    '編集対象行の再表示
                    Me.DispListViewItem(lstProgramKey.SelectedItems(0))

                End If
            End With

        End If

        'ボタンの制御
        SetButtonsEnabled()

        'フォームの開放
        objEdit.Dispose()

        'フォーカスをリストビューに移す
        lstProgramKey.Focus()

        'プレビューの再表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)


    End Sub

    '***************************************************************************************
    '* 機能　       : [削除]ボタンがクリックされた時の処理
    '*
    '* 機能説明     : [削除]ボタンがクリックされた時の処理
    '*                選択された行のデータを全て削除する
    '*
    '* 返り値       : 
    '*
    '* 機能ID       : 
    '*
    '* 備考         : 
    '*
    '****************************************************************************************
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Any answer but Yes returns before anything is changed.
        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then Exit Sub

        ' Every selected row is processed, whether it holds data or not, and each one is redrawn
        ' as soon as it is cleared.
        For i As Integer = 0 To lstProgramKey.SelectedItems.Count - 1

            Dim objProgramKey As CProgramKey = SelectedObject(i)
            With objProgramKey
                ' EditFlag is mapped by its numeric value. 2 becomes 0, while 1, 3, 5 and 6
                ' become 4. Any other value is left as it is.
                Select Case .EditFlag
                    Case 2
                        '新規登録→変更→削除　新規登録→削除→EditFlag TESTV2(新規で変更して削除）
                        .EditFlag = 0
                    Case 1, 3
                        '取得データ(既存データの削除)　取得データ→編集→EditFlag
                        .EditFlag = 4
                    Case 5, 6
                        '読込データ
                        .EditFlag = 4
                End Select

                '略称名の初期化
                .Name = ""
                ' The name is cleared and the mode set to "None" before SettingDefault runs on the
                ' key, so any values SettingDefault sets for these fields take precedence.
                .SendConfiguration.AddressInfo.SendMode = "None"

                'デフォルト値設定
                Utility.CProgramKey.SettingDefault(objProgramKey)

            End With

            '選択中の行の再表示
            Me.DispListViewItem(Me.lstProgramKey.SelectedItems.Item(i))

        Next

        'データ件数の表示
        Me.GetDataCount()

        'ボタンの制御
        Me.SetButtonsEnabled()

        'フォーカスをリストビューに移す
        lstProgramKey.Focus()

        'プレビューの再表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    '***************************************************************************************
    '* 機能　       : [コピー]ボタンがクリックされた時の処理
    '*
    '* 機能説明     : [コピー]ボタンがクリックされた時の処理
    '*                選択された項目を内部コピーコレクションに格納する
    '*
    '* 返り値       : 
    '*
    '* 機能ID       : 
    '*
    '* 備考         : 
    '*
    '****************************************************************************************
    Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

        ' A new buffer replaces the old one on every copy, so previously copied keys are dropped
        ' even when the new selection holds no key with an entry.
        myProgramKeyCopyCollection = New CProgramKeyCollection

        For intCount As Integer = 0 To lstProgramKey.SelectedItems.Count - 1 '最後 - 1（リストの0オリジンに合わせるため）

            Dim objProgramKey As CProgramKey = SelectedObject(intCount).Copy

            'コピー対象：データあり
            If objProgramKey.IsEntry Then
                ' Only keys with an entry are buffered, each as a Copy of its slot; selecting
                ' three rows of which one has no entry buffers two keys.
                myProgramKeyCopyCollection.Add(SelectedObject(intCount).Copy)
            End If
        Next

    End Sub

    '***************************************************************************************
    '* 機能　       : [貼り付け]ボタンがクリックされた時の処理
    '*
    '* 機能説明     : [貼り付け]ボタンがクリックされた時の処理
    '*
    '* 返り値       : 
    '*
    '* 機能ID       : 
    '*
    '* 備考         : 
    '*
    '****************************************************************************************
    Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        'コピーバッファにデータがない場合
        If myProgramKeyCopyCollection.Count = 0 Then
            '[貼り付け]ボタンはEnableのはずなので、エラーメッセージのみ表示する
            Me.myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            ' An empty buffer shows an error and stops before SelectedIndices is read below.
            Exit Sub
        End If

        'リストボックス上の開始位置
        Dim ListStart As Integer
        Dim i As Integer
        ' Pasting starts at the first selected row in list order, so a row must be selected.
        Dim intStartIndex As Integer = Me.lstProgramKey.SelectedIndices.Item(0)
        ' GetPasteEnableData returns the buffered keys that pass its check; when it returns fewer
        ' than the buffer holds the user is asked, and answering No ends the paste with nothing
        ' written.
        Dim intTargetIndex As Integer


        'データでフィルタされたコレクションを返す
        Dim objProgramKeyPasteCollection As CProgramKeyCollection = Utility.CProgramKey.GetPasteEnableData(Me.myProgramKeyCopyCollection, _
                                                                                             Me.m_DeviceInfo, Me.m_ParameterInfo)
        'すべてのデータがコピーされず、ユーザーが貼り付けをキャンセルした
        If objProgramKeyPasteCollection.Count <> Me.myProgramKeyCopyCollection.Count AndAlso _
            Me.myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then Exit Sub


        'リスト上の貼付けポイントを検索し、貼付け開始ポイントを起点としてデータを貼り付ける
        For i = 0 To objProgramKeyPasteCollection.Count - 1

            'リストボックス上の貼付けポイントの検索
            ListStart = SearchPasteItemByList(intStartIndex)
            ' Each search starts one row after the last filled row, and keys left when no empty
            ' row remains are not pasted: with empty rows at list index 2 and 4, a selection at
            ' row 2 and three keys, rows 2 and 4 are filled and the third key is dropped.
            If ListStart < 0 Then
                Exit For
            End If

            With Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                ' The target slot is taken from the row's Tag, so only slots that have a visible
                ' row can be written.
                intTargetIndex = GetObjectIndex(Me.lstProgramKey.Items(ListStart))
                Dim strKeyNo As String = .Item(intTargetIndex).KeyNo

                ' The copied entry carries the KeyNo of the slot it came from. The target slot's
                ' KeyNo is saved first and put back here, because each row's Tag and object index
                ' come from KeyNo minus one. Keeping the source KeyNo would point the row at a
                ' different slot. EditFlag is forced to CreateData whatever the copied entry held.
                .Item(intTargetIndex) = objProgramKeyPasteCollection.Item(i).Copy

                With .Item(intTargetIndex)
                    .EditFlag = EEditFlag.CreateData
                    .KeyNo = strKeyNo
                End With
            End With

            'リストビュー表示
            Me.DispListViewItem(Me.lstProgramKey.Items.Item(ListStart))

            '検索開始リスト位置の更新
            intStartIndex = ListStart + 1
        Next

        'データ件数の表示
        Me.GetDataCount()

        'ボタンの制御
        Me.SetButtonsEnabled()

        'フォーカスをリストビューに移す
        lstProgramKey.Focus()

        'プレビューの再表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    '***************************************************************************************
    '* 機能　       : 貼り付け開始ポイントの検索「データなしプログラムキー」
    '*
    '* 機能説明     : 貼り付け開始ポイントを起点としてリスト上のプログラムキーを検索し、データなしプログラムキーのインデックスを返す
    ' *              「検索開始　→　データなしプログラムキー」
    ' *              「検索開始　→　リストビューの最後」同じ
    ' *              指定位置まではリストボックス上の位置のみを対象とする。
    '*
    '* 返り値       : ListStart   最後に「データなしプログラムキー」がみつかった位置
    '*              : -1が返った場合、範囲内に「データなしプログラムキー」が無い
    '*
    '* 機能ID       : 
    '*
    '* 備考         : 
    '*
    '****************************************************************************************
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

        ' ListStart stays -1 unless a row without an entry is found.
        Dim i As Integer
        Dim ListStart As Integer = -1

        ' A start index past the last row, as happens after the bottom row has been filled,
        ' returns -1 without scanning.
        If intFirstListIndex > Me.lstProgramKey.Items.Count - 1 Then Return ListStart

        ' Rows are scanned in list order and the first one whose key has IsEntry false is
        ' returned; searching from 3 with rows 3 and 4 filled and row 5 empty returns 5.
        For i = intFirstListIndex To Me.lstProgramKey.Items.Count - 1

            'データなしプログラムキー
            If Not Me.GetObject(GetObjectIndex(Me.lstProgramKey.Items.Item(i))).IsEntry Then
                ListStart = i
                Exit For
            End If


        Next

        Return ListStart

    End Function

#End Region

#Region "リストビューイベント"
    '********************************************************************************
    '* 機能        : プログラムキーリストビューのダブルクリック時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        '選択されたプログラムキーをスタートアップ時のパラメータセットに応じて編集する
        Me.btnEdit_AcsD.PerformClick()

    End Sub

    '********************************************************************************
    '* 機能        : プログラムキーリストビューのキーを離した時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        'ボタンの制御
        Me.SetButtonsEnabled()

    End Sub

    '********************************************************************************
    '* 機能        : プログラムキーリストビューのマウスボタンを離した時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Selection can change by mouse or keyboard without any other handled event, so the
        ' buttons are recomputed after every mouse release and every key release in the list.
        Me.SetButtonsEnabled()

    End Sub

#End Region

#Region "コンテキストメニュークリック"

    '********************************************************************************
    '* 機能        : コピー(コンテキストメニュー)クリック時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmCopy.Click
        ' Each context menu item forwards to its button's PerformClick, so the button handler
        ' holds the only implementation; PerformClick raises Click only when the button can be
        ' selected, so a disabled button blocks its menu path too.
        Me.btnCopy_Acs.PerformClick()
    End Sub
    '********************************************************************************
    '* 機能        : 削除(コンテキストメニュー)クリック時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmDelete.Click
        ' Delete still asks for confirmation when it is started from the menu.
        Me.btnDelete_Acs.PerformClick()
    End Sub

    '********************************************************************************
    '* 機能        : 編集(コンテキストメニュー)クリック時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmEdit.Click
        ' Double-click reaches the edit handler the same way, so it does nothing while Edit is
        ' disabled, for example on a multiple selection or on a row whose send mode fails
        ' IsEnableSendMode.
        Me.btnEdit_AcsD.PerformClick()
    End Sub
    '********************************************************************************
    '* 機能        : 貼り付け(コンテキストメニュー)クリック時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmPaste.Click
        ' Paste from the menu runs the same empty-buffer check and paste-point search as the
        ' button.
        Me.btnPaste_Acs.PerformClick()
    End Sub
    '********************************************************************************
    '* 機能        : 検索(コンテキストメニュー)クリック時の処理
    '*
    '* 機能説明    : 
    '*
    '* 返り値      : 
    '*
    '* 機能 ID     : 
    '*
    '* 備考        : 
    '********************************************************************************
    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmSearch.Click
        ' Search from the menu shows the same FFindKeyWord dialog and refreshes the buttons
        ' afterwards.
        Me.btnFind_AcsD.PerformClick()
    End Sub

#End Region

#Region "送信モードによる機能制限"

    '**********************************************************************
    '* Method:     clbSendModeFilter_ItemCheck
    '*
    '* Parameters: 
    '*
    '* Return:     
    '*
    '* Description:
    '* 
    '* Note:
    '**********************************************************************
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        ' ItemCheck is raised before the CheckedListBox updates the item's state, so the new state
        ' reaches the filter only through e; the list is then rebuilt, which clears the selection
        ' and selects the first visible row.
        myFilter.SetFilterItem(e)

        'リストビューの表示
        DispListView()

    End Sub

#End Region


End Class
End Namespace
