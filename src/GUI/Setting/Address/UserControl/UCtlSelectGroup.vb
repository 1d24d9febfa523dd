' Shows the group chosen for an address and lets the user pick a different one through a selection
' dialog. ObjectToGUI must run first: it stores the current display number, the parameter and
' device objects and the device's group collection, then builds a filtered ListView and fills the
' labels. The browse button hands that list and the current number to FSelectList, and on OK
' stores the returned ID and redraws the labels. GUIToObject reads back whatever number is stored
' at that point.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectGroup

    ' **********************************************************************
    ' 定数・フィールド定義
    ' **********************************************************************
#Region "定数・フィールド定義"

    ' 選択されたグループNo
    Private mySelectGroupNo As String


    ' DeviceInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    ' パラメータクラス

    Private myParameterInfo As CParameterInfo

    Private myGroupAbbrCollection As DataObjectV23.Device.Address.CGroupAbbrCollection

    ' グループ短縮一覧
    Private myGroupAbbrList As ListView
#End Region

    ' **********************************************************************
    ' 公開Method
    ' **********************************************************************
#Region "公開Method"
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

    ' コントロールの初期化
    Public Sub InitControl()
        ' 説明文
        lblTitleGroupNo.Text = lblTitleGroupNo.Text & "*"

    End Sub
#End Region

    ' **********************************************************************
    ' 内部Method
    ' **********************************************************************
#Region "内部Method"
    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        ' The icon label draws from the shared icon list, and DispData later picks an index into
        ' it.
        lblSendGroupImage.ImageList = ctlIconList.Items
        ' An empty number means nothing is chosen, so GUIToObject returns an empty string if
        ' ObjectToGUI never ran.
        mySelectGroupNo = ""

        ' リストビューの初期化
        myGroupAbbrList = New ListView
        ' Columns are added once, here in the constructor path; CreateListView only clears items,
        ' so repeated ObjectToGUI calls keep the same four columns.
        InitListView()


    End Sub

    ''' <summary>
    ''' GUI　⇒　オブジェクト 
    ''' </summary>
    ''' <param name="strGroupAbbr"></param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef strGroupAbbr As String)

        ' グループ短縮を反映
        strGroupAbbr = mySelectGroupNo

    End Sub

    ' オブジェクト　⇒　GUI
    ' 
    Public Sub ObjectToGUI(ByVal objAddressInfo As DataObjectV23.Device.Address.Parameter.CAddressInfo _
                                                   , ByVal objParameterInfo As CParameterInfo _
                                                   , ByVal objDeviceInfo As DataObjectV23.CDevice _
                                                   , ByVal enmSendGroupType As DataObjectV23.Device.Common.CEnumDefine.SendGroupType _
                                                   , ByVal enmTargetModelType As DataObjectV23.Device.Common.CEnumDefine.TargetModelType)


        ' 選択されたグループNo
        mySelectGroupNo = objAddressInfo.DispGroupAbbrNo

        ' パラメータクラス
        myParameterInfo = objParameterInfo

        ' DeviceInfo
        myDeviceInfo = objDeviceInfo
        ' CreateListView and DispData both read groups from this field, not from the device data
        ' directly.
        myGroupAbbrCollection = myDeviceInfo.DeviceData.Address.GroupAbbrCollection.Copy()

        ' This runs after the fields above are set because CreateListView reads
        ' myGroupAbbrCollection and myParameterInfo.
        CreateListView(enmSendGroupType, enmTargetModelType)

        ' 画面表示
        DispData()

    End Sub

    ''' <summary>
    ''' リストビュー初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        With myGroupAbbrList
            ' Column order matches the cells added in CreateListView: an empty first cell, then
            ' number, name and send group.
            .Columns.Add(Library.CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
            .Columns.Add(Library.CResource.GetResource("ListColumn_GroupNo", "", ""), 90, HorizontalAlignment.Left)
            .Columns.Add(Library.CResource.GetResource("ListColumn_GroupName", "", ""), 120, HorizontalAlignment.Left)
            ' A width of -2 makes the ListView size this last column to fit its header.
            .Columns.Add(Library.CResource.GetResource("ListColumn_SendGroup", "", ""), -2, HorizontalAlignment.Left)
        End With

    End Sub


    ''' <summary>
    ''' リストビュー作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateListView(ByVal enmSendGroupType As DataObjectV23.Device.Common.CEnumDefine.SendGroupType _
                             , ByVal enmTargetModelType As DataObjectV23.Device.Common.CEnumDefine.TargetModelType)

        Dim item As DataObjectV23.Device.Address.CGroupAbbr
        Dim addItem As ListViewItem
        Dim selectedIndex As Integer = -1
        Dim intCount As Integer = 0

        ' 表示
        With myGroupAbbrList
            ' BeginUpdate and EndUpdate suppress repainting while all rows are rebuilt.
            .BeginUpdate()

            ' クリア
            .Items.Clear()
            ' Removing any sorter keeps rows in the order of the collection.
            .ListViewItemSorter = Nothing

            For Each item In myGroupAbbrCollection

                If IsView(item, enmSendGroupType, enmTargetModelType) = True Then

                    ' The item text is empty, so the three SubItems fill the number, name and
                    ' send-group columns.
                    addItem = .Items.Add("")

                    With addItem
                        .SubItems.Add(item.DispGroupAbbrNo)
                        .SubItems.Add(item.Name)
                        .SubItems.Add(myParameterInfo.GetSendGroupName(item.SendGroup))
                        ' The tag keeps GroupAbbrNo, while the display columns and the selection
                        ' check use DispGroupAbbrNo.
                        .Tag = item.GroupAbbrNo
                    End With

                    intCount = intCount + 1

                End If

            Next


            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' 表示対象の確認
    ''' </summary>
    ''' <returns>True:表示対象</returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr _
                          , ByVal enmSendGroupType As DataObjectV23.Device.Common.CEnumDefine.SendGroupType _
                          , ByVal enmTargetModelType As DataObjectV23.Device.Common.CEnumDefine.TargetModelType) As Boolean

        ' 未登録は表示しない
        If objGroupAbbr.IsEntry() = False Then
            ' Entries for which IsEntry() is False are dropped before the send group or target
            ' model is checked.
            Return False
        End If

        With objGroupAbbr
            Select Case enmSendGroupType
                Case DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Scan
                    ' For Scan, the model type is ignored, and only groups whose own send group is
                    ' Scan are shown.
                    If objGroupAbbr.WhatIsMySendGroup() = DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Scan Then
                        Return True
                    Else
                        Return False
                    End If
                Case DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Fax
                    Select Case enmTargetModelType
                        ' For fax on Monochrome, any fax group qualifies, whatever its model.
                        Case DataObjectV23.Device.Common.CEnumDefine.TargetModelType.Monochrome
                            If objGroupAbbr.WhatIsMySendGroup() = DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Fax Then
                                Return True
                            Else
                                Return False
                            End If
                        ' For fax on Color, the entry must be a fax group and also target Color.
                        Case DataObjectV23.Device.Common.CEnumDefine.TargetModelType.Color
                            ' For example, a fax group whose target model is Monochrome is hidden
                            ' when the target model is Color.
                            If objGroupAbbr.WhatIsMySendGroup() = DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Fax _
                                AndAlso objGroupAbbr.WhatIsMyTargetModel() = DataObjectV23.Device.Common.CEnumDefine.TargetModelType.Color _
                             Then

                                Return True
                            Else
                                Return False
                            End If
                    End Select
            End Select
        End With

        ' Send-group or model values not handled above reach here, so those entries are not
        ' listed.
        Return False

    End Function

    ''' <summary>
    ''' データ表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispData()

        ' クリア
        lblGroupNo.Text = ""
        lblGroupName.Text = ""
        lblSendGroup.Text = ""
        ' With all labels cleared and the no-entry icon set first, a number that matches no group
        ' leaves the display blank.
        lblSendGroupImage.ImageIndex = ctlIconList.ImageIndexNoEntry

        ' This is a linear search on the display number, and Exit For keeps the first match.
        For Each objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr In myGroupAbbrCollection
            If objGroupAbbr.DispGroupAbbrNo = mySelectGroupNo Then

                lblGroupNo.Text = objGroupAbbr.DispGroupAbbrNo
                lblGroupName.Text = objGroupAbbr.Name
                lblSendGroup.Text = myParameterInfo.GetSendGroupName(objGroupAbbr.SendGroup)

                ' 宛先アイコンを表示
                lblSendGroupImage.ImageIndex = UCtlIconListAddress.GetImageIndex(objGroupAbbr)
                Exit For
            End If
        Next


        ' Focus moves to the browse button after each refresh.
        btnBrowse_AcsD.Focus()

    End Sub
#End Region

    ' **********************************************************************
    ' イベント
    ' **********************************************************************
#Region "イベント"

    ''' <summary>
    ''' 選択ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click

        ' 選択画面作成
        Dim dlg As New FSelectList(Me.ParentForm, myParameterInfo, myDeviceInfo, myGroupAbbrList, "TreeItem_GroupSetting", FSelectList.DataType.SelectGroup)

        ' The dialog gets the filtered list from CreateListView plus the current number; if it is
        ' cancelled, the selection and labels stay as they were.
        With dlg
            ' 選択されたグループの番号を指定
            .SelectedID = mySelectGroupNo

            ' 値選択
            If .ShowDialog() = DialogResult.OK Then

                ' 選択結果を反映
                mySelectGroupNo = .SelectedID

                ' 表示
                DispData()

            End If

        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        dlg.Dispose()

    End Sub
#End Region

End Class
End Namespace
