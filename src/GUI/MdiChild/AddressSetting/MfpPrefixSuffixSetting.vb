Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting

#Region " 定数/変数 "
    ''' <summary>
    ''' These values are positions in imgState, so they must follow the order of its images.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
    ' メッセージボックス用クラス
    Private myMessageBox As v2.Plugin.R1Ph30Plugin.Library.CMessageBox
#End Region

#Region " コンストラクタ/デストラクタ/Dispose() "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイス管理情報クラス　インスタンス</param>
    ''' <param name="_DeviceInfo">該当のデバイス情報クラス　インスタンス</param>
    ''' <param name="_ParameterInfo">パラメータークラス　インスタンス</param>
    ''' <remarks></remarks>
    Public Sub New( _
              ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                ByVal _DeviceInfo As v2.DataObjectV23.CDevice, _
                    ByVal _ParameterInfo As CParameterInfo)
        ' InitializeComponent must run before myInit, because myInit uses the controls it creates.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub
#End Region

#Region " プロパティー情報 "

#End Region

#Region " データアクセス "
    ''' <summary>
    ''' Sets up the message box, control styles, list columns and list event handlers. It must run
    ''' once, after InitializeComponent.
    ''' </summary>
    Private Sub myInit()

        '-- 初期化
        ' メッセージボックスクラスの初期化
        myMessageBox = New v2.Plugin.R1Ph30Plugin.Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' フォームライブラリ初期化
        Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, Me.EditContextMenu)
        ' ListView初期化
        Me.InitListView()
        ' イベントハンドラ追加
        AddHandler lstData.MouseUp, AddressOf lstData_MouseUp
        AddHandler lstData.KeyUp, AddressOf lstData_KeyUp
        AddHandler lstData.DoubleClick, AddressOf lstData_DoubleClick
    End Sub

    ''' <summary>
    ''' ListView初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        ' ListViewスタイル設定
        Library.CFormUtility.SetListViewStyle(Me.lstData, _
                                                Me.EditContextMenu, _
                                                Me.imgState, _
                                                True)

        ' The same PrefixSuffixListColumn list decides which sub-items DispListView adds, so
        ' columns and sub-items line up.
        Utility.CPrefixSuffix.ResetListColumns(m_ParameterInfo.PrefixSuffixListColumn, _
                                                Me.lstData)
    End Sub
#End Region

#Region " 内部変数 "
    ''' <summary>
    ''' データ数取得プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataCount() As Integer
        Get
            ' Returns the last valid index, not the count, because callers loop "0 To DataCount".
            ' For example, 10 prefix entries give 9, so the loop visits 0 to 9. An empty list
            ' gives -1, so the loop does not run at all.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
        End Get
    End Property
#End Region

#Region " アドレス帳編集 - データ処理 "
    ''' <summary>
    ''' データ編集フラグプロパティー
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property EditFlagData(ByVal intIndex As Integer) As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag
        Get
            Return CombinedEditFlag(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, intIndex)
        End Get
        Set(ByVal Value As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
            ' prefix/suffixの両方にセット
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = Value
            ' Both flags get the same value, so a later read returns exactly that value through
            ' the final branch of the getter.
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = Value

        End Set
    End Property
    ''' <summary>
    ''' 編集前データ編集フラグプロパティー
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag
        Get
            ' Combines the flags as EditFlagData does, but from DeviceDataB02, the pre-edit data.
            Return CombinedEditFlag(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, intIndex)
        End Get
    End Property
    ''' <summary>
    ''' The flag of pair intIndex in objScan, combined from its prefix and suffix flags.
    ''' </summary>
    Private Shared Function CombinedEditFlag(ByVal objScan As v2.DataObjectV23.Device.AdminSetting.Permanent.CScan, ByVal intIndex As Integer) As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag
        Dim prefixEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag
        Dim suffixEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag

        prefixEditFlag = objScan.PrefixSettingList(intIndex).EditFlag
        suffixEditFlag = objScan.SuffixSettingList(intIndex).EditFlag

        ' Prefix and suffix share one index but each has its own flag. Both NonData gives
        ' NonData. One NoEditData with the other NonData gives NoEditData. Any other pair falls
        ' through to the prefix flag, so the suffix flag is ignored there. SuffixSettingList
        ' must have an entry at every index that PrefixSettingList has.
        If prefixEditFlag = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData And _
           suffixEditFlag = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData Then

            ' prefix/suffixの両方が未登録ならば、未登録を返す。
            Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData

        ElseIf prefixEditFlag = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData And _
               suffixEditFlag = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData Then

            ' prefixが登録済で、suffixが未登録ならば、登録済を返す。
            Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData

        ElseIf prefixEditFlag = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData And _
               suffixEditFlag = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData Then

            ' prefixが未登録で、suffixが登録済ならば、登録済を返す。
            Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData

        End If

        ' 上記以外ならば、prefixのeditflagを返す。
        Return prefixEditFlag
    End Function
    ''' <summary>
    ''' PREFIXデータプロパティー
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property PrefixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value
        End Set
    End Property
    ''' <summary>
    ''' SUFFIXデータプロパティー
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property SuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
        End Set
    End Property
    ''' <summary>
    ''' 編集前PREFIXデータプロパティー
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
    End Property
    ''' <summary>
    ''' 編集前SUFFIXデータプロパティー
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
    End Property

    ''' <summary>
    ''' ListView追加用のデータの取得
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <param name="intItemNo">列名インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String
        ' intItemNo is the column's ItemNo: 0 status, 1 number, 2 prefix, 3 suffix. Any other
        ' value gives an empty cell.
        Select Case intItemNo
            Case 0
                '生データ設定
                Return m_ParameterInfo.GetStatusMessage(EditFlagData(intIndex))
            Case 1
                ' Shows the one-based number padded to two digits. Index 0 gives "01" and index 9
                ' gives "10". PadLeft never shortens, so index 99 gives "100".
                Return (intIndex + 1).ToString.PadLeft(2, "0"c)
            Case 2
                Return PrefixData(intIndex)
            Case 3
                Return SuffixData(intIndex)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' イメージインデックス取得
    ''' </summary>
    ''' <param name="intIndex">データインデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetImageIndex(ByVal intIndex As Integer) As Integer

        ' OnError shows the no-entry image like NonData. Every flag not listed, including CreateData,
        ' UpdateData, NoEditData and Duplicate, shows the registered image.
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case EditFlagData(intIndex)
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                ' 未登録
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteData
                ' 削除
                intImageIndex = IMAGE_INDEX_DELETE
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case Else
                intImageIndex = IMAGE_INDEX_REGISTED
        End Select

        Return intImageIndex

    End Function

#End Region

#Region " データセット処理 "
    ''' <summary>
    ''' listView表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispListView()
        ' カーソル保存
        Me.Cursor = Cursors.WaitCursor

        With lstData
            ' ListView開始
            .BeginUpdate()
            ' ListView初期化
            .Items.Clear()
            ' With no comparer set, items stay in the order added, which is data-index order.
            .ListViewItemSorter = Nothing

            Dim intIndex As Integer
            Dim intItemIndex As Integer
            Dim lstItem As ListViewItem

            For intIndex = 0 To Me.DataCount
                ' The first column is always the status with its image. The loop below starts at
                ' column entry 1 and adds sub-items only for visible columns.
                lstItem = .Items.Add(GetItemData(intIndex, 0), GetImageIndex(intIndex)) ' 最初の列
                With lstItem
                    For intItemIndex = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If m_ParameterInfo.PrefixSuffixListColumn(intItemIndex).ColumnVisible = True Then
                            .SubItems.Add(GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(intItemIndex).ItemNo))
                        End If
                    Next
                    ' Tag keeps the data index. Every handler reads the index from Tag, not from
                    ' the row's position.
                    .Tag = intIndex
                End With
            Next

            ' ListView更新開始
            .EndUpdate()

            'フォーカスが設定されていない場合、１行目のフォーカスを設定
            If .Items.Count > 0 AndAlso _
               .SelectedItems.Count = 0 Then
                ' Items.Clear above removes any selection, so when rows exist the first row is
                ' always selected. SetButtonsEnabled then sees one selected item.
                .Items(0).Selected = True
            End If
        End With

        ' ボタンを更新
        Me.SetButtonsEnabled()

        ' カーソル復元
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' ListViewのItemデータを更新する
    ''' </summary>
    ''' <param name="objListViewItem">更新対象のListViewItem</param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        ' The index comes from Tag, which DispListView set.
        Dim intIndex As Integer = CType(objListViewItem.Tag, Integer)
        Dim intItemIndex As Integer
        Dim intListIndex As Integer

        With objListViewItem
            ' 画像の更新
            .ImageIndex = GetImageIndex(intIndex)

            ' テキストの更新
            With .SubItems
                ' intListIndex advances only for visible columns, matching how DispListView added
                ' the sub-items. Both loops must skip the same columns.
                intListIndex = 0
                '生データ設定
                .Item(intListIndex).Text = GetItemData(intIndex, 0)
                For intItemIndex = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                    If m_ParameterInfo.PrefixSuffixListColumn(intItemIndex).ColumnVisible = True Then
                        intListIndex += 1
                        .Item(intListIndex).Text = GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(intItemIndex).ItemNo)
                    End If
                Next

            End With
        End With
    End Sub
#End Region

#Region " 構造体とListViewの設定同期 "
   
#End Region

#Region " 表示データ確定時処理 "
#End Region

#Region " サイズ変更 "
    ''' <summary>
    ''' タイトル設定の大きさ変
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

#End Region

#Region " コントロールイベント "
    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.Load
        ' タイトル表示
        Me.DispListView()

    End Sub

#Region " ボタン活性制御 "
    ''' <summary>
    ''' ボタンの活性を制御する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()

        ' ツールバー状態設定
        Select Case lstData.SelectedItems.Count
            Case 0 ' アイテムが選択されていないときには全てのコントロールをDisable
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
            Case 1 ' 1つアイテムが選択されているとき
                Me.SetEnabledEditButton(True)
                ' One row is selected here. Delete is disabled for DeleteData and NonData, but still
                ' allowed for OnError and Duplicate, which the delete handler turns into NonData.
                Select Case Me.EditFlagData(CType(lstData.SelectedItems(0).Tag, Integer))
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteData, v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                        ' 削除、未登録状態の場合
                        Me.SetEnabledDeleteButton(False)
                    Case Else
                        Me.SetEnabledDeleteButton(True)
                End Select
            ' With several rows selected, only the edit controls are disabled. The delete controls
            ' keep their last state.
            Case Else
                Me.SetEnabledEditButton(False)
        End Select
    End Sub
    ''' <summary>
    ''' 編集ボタンを有効・無効にする(2：対象アイテムあり)
    ''' </summary>
    ''' <param name="blnEnabled">有効・無効フラグ</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The button, the context menu item and the device view's menu item are kept in step.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 削除ボタンを有効・無効にする(削除・未登録以外)
    ''' </summary>
    ''' <param name="bEnabled">有効・無効フラグ</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' The button, the context menu item and the device view's menu item are kept in step.
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub


#End Region

#Region " タイトルリスト関連コントロールイベント "
    ''' <summary>
    ''' ダブルクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Has no effect unless exactly one row is selected, since the edit button is disabled
        ' otherwise.
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub
    ''' <summary>
    ''' キー操作処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Keyboard moves change the selection, so button states are recomputed.
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' マウスUP処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub

#End Region

#Region "発信ダイアログメニュー"
    ''' <summary>
    ''' アドレス設定項目のマウス右ボタンメニュー(編集)時⇒(編集ボタン処理実)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Same as the edit button; does nothing while the button is disabled.
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' アドレス設定項目のマウス右ボタンメニュー(削除) 時⇒(消去ボタン処理実行)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        ' Does nothing while the delete button is disabled.
        Me.btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 消去処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim intIndex As Integer
        Dim intListIndex As Integer

        ' On anything other than Yes, no data, flag or tree changes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            For intListIndex = 0 To Me.lstData.SelectedItems.Count - 1
                intIndex = CType(Me.lstData.SelectedItems(intListIndex).Tag, Integer)
                ' EditFlagの設定
                Select Case EditFlagData(intIndex)
                    ' An existing entry (UpdateData or NoEditData) is marked DeleteData. CreateData, OnError and
                    ' Duplicate become NonData. DeleteData and NonData are left unchanged, and the delete
                    ' button is disabled for those anyway.
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData, v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData
                        ' 更新から削除
                        EditFlagData(intIndex) = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteData
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CreateData
                        ' 新規から削除(消去) → 未登録に変更
                        EditFlagData(intIndex) = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError, v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Duplicate
                        ' 未登録に変更
                        EditFlagData(intIndex) = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                End Select

                ' データの消去
                PrefixData(intIndex) = ""
                ' The text is cleared for every selected item, whatever its flag was.
                SuffixData(intIndex) = ""
                ' ListView更新
                DispListViewItem(lstData.SelectedItems(intListIndex))
            Next
            Me.SetButtonsEnabled()

            Me.lstData.Focus()

            ' The tree is refreshed after the flags change.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

#End Region

#Region " 各ダイアログボタン処理 "
    ''' <summary>
    ''' 編集処理 AcsD
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' データ編集ダイアログの表示
        Dim frm As GUI.Setting.Address.PrefixSuffix.FSingleEdit = New GUI.Setting.Address.PrefixSuffix.FSingleEdit(m_ParameterInfo, m_DeviceInfo)

        ' Exactly one item must be selected. SetButtonsEnabled enables this button only then, and
        ' PerformClick raises Click only on an enabled button.
        Dim intIndex As Integer = CType(Me.lstData.SelectedItems(0).Tag, Integer)
        Dim EditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag

        With frm
            ' データプロパティの設定
            .EditIndex = intIndex
            ' The dialog works on what Copy returns. Device data is written only in the OK branch
            ' below, so Cancel changes nothing.
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

            ' ダイアログの表示
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The flag is taken from the pre-edit data, not the current one. If an entry is
                ' edited back to its original values, it therefore regains its original flag, for
                ' example NoEditData rather than UpdateData.
                EditFlag = Me.OriginalEditFlagData(intIndex)
                ' OKボタン押下時処理

                ' データの設定
                If .EditScan.PrefixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)) And _
                   .EditScan.SuffixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex)) Then
                    ' データに変更がない場合
                    Me.EditFlagData(intIndex) = EditFlag
                Else
                    ' データに変更が生じた場合
                    ' EditFlagの設定
                    Select Case EditFlag
                        ' Only an original NoEditData or NonData flag is changed here. For any
                        ' other original flag the current flag is left as it is.
                        Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData
                            ' 登録済から更新
                            Me.EditFlagData(intIndex) = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
                        Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NonData
                            ' 未登録から新規
                            Me.EditFlagData(intIndex) = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CreateData
                    End Select
                End If

                ' The dialog's values are written back whether or not they differ from the
                ' original.
                Me.PrefixData(intIndex) = .EditScan.PrefixSettingList(intIndex).Prefix
                Me.SuffixData(intIndex) = .EditScan.SuffixSettingList(intIndex).Suffix

                ' データの反映
                Me.DispListViewItem(lstData.SelectedItems(0))
            End If
        End With
        '-- ボタンの状態設定
        Me.SetButtonsEnabled()
        '-- Dispose
        frm.Dispose()
        ' frm is not used after Dispose.
        frm = Nothing

        ' Focus returns to the list so keyboard selection continues from the edited row.
        Me.lstData.Focus()

        ' The tree is refreshed even when the dialog was cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region
#End Region

End Class
End Namespace
