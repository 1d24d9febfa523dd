' Lets the user pick one speed-dial entry from the device's address data and shows that entry's
' number, name, send mode, address and icon in labels. ObjectToGUI stores the parameter and device
' info, keeps the result of copying the device's abbreviation collection, fills a ListView with
' the entries allowed for the send group and target model, then shows the held selection. The
' browse button hands that ListView and the current selection to FSelectList; on OK the returned
' ID becomes the selection and the labels are redrawn. GUIToObject writes the held selection back
' out. ObjectToGUI must run before browsing, because the parameter, device and collection fields
' are set only there.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.PluginExtension.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace GUI.Setting.Address.UserControl
Public Class  UCtlSelectDial

#Region "変数設定"
    '選択中の短縮No
    Private mySelectAbbrNo As String
    '装置情報
    Private myDeviceInfo As v2.DataObjectV23.CDevice
    'パラメーター情報
    Private myParameterInfo As CParameterInfo
    '宛先管理(装置内データ)
    Private myAbbrCollection As v2.DataObjectV23.Device.Address.CAbbrCollection
    '一覧
    Private myAbbrList As ListView
#End Region

#Region "プロパティ"
#End Region

#Region "コンストラクタ"
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

#End Region

#Region "初期化処理"
    Private Sub myInit()
        lblSendModeImage.ImageList = ctlIconList.Items


        '選択されているキーを初期化
        mySelectAbbrNo = ""

        ' This ListView is not added to the control's own controls; it is filled by CreateListView
        ' and passed to the selection dialog in btnBrowse_AcsD_Click.
        myAbbrList = New ListView()

        '一覧を初期化
        Call InitListView()
    End Sub

#End Region

#Region "未設定状態にする"
    ''' <summary>
    ''' 項目を未設定状態にする
    ''' </summary>
    ''' <remarks>イニシャル設定時に呼ばれる
    ''' 項目をアタッチする際に必要であれば実行する
    ''' </remarks>
    Public Sub InitControl()

        ' Appends a marker on each call and nothing here removes it, so calling this twice shows
        ' two asterisks.
        lblTitleAbbrNo.Text = lblTitleAbbrNo.Text & "*"

    End Sub

#End Region

#Region "画面表示処理"
    Public Sub ObjectToGUI( _
         ByVal objAddressInfo As v2.DataObjectV23.Device.Address.Parameter.CAddressInfo _
        , ByVal objParameterInfo As CParameterInfo _
        , ByVal objDeviceInfo As v2.DataObjectV23.CDevice _
        , ByVal enmSendGroupType As SendGroupType _
        , ByVal enmTargetModelType As TargetModelType _
    )
        '選択されているアドレスを保持
        mySelectAbbrNo = objAddressInfo.DispAbbrNo

        'パラメーター情報
        myParameterInfo = objParameterInfo
        '装置情報
        myDeviceInfo = objDeviceInfo

        '宛先管理内データを保持
        myAbbrCollection = CType(myDeviceInfo.DeviceData.Address.AbbrCollection.Copy(), v2.DataObjectV23.Device.Address.CAbbrCollection)

        '一覧を作成
        CreateListView(enmSendGroupType, enmTargetModelType)

        '表示処理
        DispData()

    End Sub
#End Region

#Region "画面取得"
    Public Sub GUIToObject( _
         ByRef objAddressInfo As v2.DataObjectV23.Device.Address.Parameter.CAddressInfo _
    )
        ' The caller's object is updated in place with the held selection.
        objAddressInfo.AbbrNo = Me.mySelectAbbrNo
    End Sub
#End Region

#Region "一覧初期化"
    ''' <summary>
    ''' 一覧を初期化する
    ''' </summary>
    ''' <remarks>一覧を初期化する
    ''' カラムを設定する
    ''' </remarks>
    Private Sub InitListView()
        With myAbbrList
            .Columns.Add(v2.Plugin.R1Ph30Plugin.Library.CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
            .Columns.Add(v2.Plugin.R1Ph30Plugin.Library.CResource.GetResource("ListColumn_DialNo", "", ""), 80, HorizontalAlignment.Left)
            .Columns.Add(v2.Plugin.R1Ph30Plugin.Library.CResource.GetResource("ListColumn_DialName", "", ""), 200, HorizontalAlignment.Left)
            .Columns.Add(v2.Plugin.R1Ph30Plugin.Library.CResource.GetResource("ListColumn_SendMode", "", ""), 120, HorizontalAlignment.Left)
            ' A width of -2 makes the last column auto-size to fill the remaining width of the
            ' list.
            .Columns.Add(v2.Plugin.R1Ph30Plugin.Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left)
        End With
    End Sub
#End Region

#Region "一覧作成"
    ''' <summary>
    ''' 一覧作成
    ''' </summary>
    ''' <remarks>一覧を作成する
    ''' 装置内の宛先管理データを表示する
    ''' </remarks>
    Private Sub CreateListView( _
         ByVal enmSendGroupType As SendGroupType _
        , ByVal enmTargetModelType As TargetModelType _
    )
        Dim intOldIndex As Integer = -1
        Dim intListViewItemIndex As Integer = 0

        Dim objListItem As ListViewItem
        Dim objAbbr As v2.DataObjectV23.Device.Address.CAbbr
        With myAbbrList

            ' BeginUpdate and EndUpdate suppress redrawing while items are cleared and re-added.
            .BeginUpdate()
            '一覧クリア
            .Items.Clear()
            ' Clearing the sorter keeps rows in the collection's enumeration order.
            .ListViewItemSorter = Nothing

            For Each objAbbr In myAbbrCollection

                If IsView(objAbbr, enmSendGroupType, enmTargetModelType) Then
                    '一覧を作成
                    objListItem = .Items.Add("")
                    With objListItem
                        .SubItems.Add(objAbbr.DispAbbrNo)
                        .SubItems.Add(objAbbr.Name)
                        .SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                        .SubItems.Add(myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
                        ' The row shows DispAbbrNo but carries the internal AbbrNo in Tag.
                        .Tag = objAbbr.AbbrNo
                    End With
                    intListViewItemIndex = intListViewItemIndex + 1
                End If
            Next

            .EndUpdate()

        End With
    End Sub
#End Region

#Region "一覧表示状態を作成"
    ''' <summary>
    ''' 一覧に表示するかどうかを判定
    ''' </summary>
    ''' <remarks>一覧に表示するかどうかを判定する
    ''' </remarks>
    Private Function IsView( _
         ByVal objAbbr As v2.DataObjectV23.Device.Address.CAbbr _
        , ByVal enmSendGroupType As SendGroupType _
        , ByVal enmTargetModelType As TargetModelType _
    ) As Boolean

        ' Unregistered entries are never listed, whatever the group or model.
        If objAbbr.IsEntry = False Then
            Return False
        End If

        With objAbbr

            ' Group types other than Scan and Fax reach the final Return False and list
            ' nothing.
            Select Case enmSendGroupType

                Case SendGroupType.Scan
                    ' For Scan, e.g. an entry whose send mode is Box falls to Case Else and is
                    ' hidden, while an Smb entry is shown.
                    Select Case objAbbr.WhatIsMySendMode

                        Case SendModeType.Email, _
                                SendModeType.Ftp, _
                                SendModeType.Smb, _
                                SendModeType.Fax, _
                                SendModeType.Ifax, _
                                SendModeType.IPAddressFax

                            Return True
                        Case Else
                            Return False

                    End Select

                Case SendGroupType.Fax
                    ' Monochrome filters on send mode alone. Color also requires the entry's own
                    ' target model to be Color. Any other model type lists nothing.
                    If enmTargetModelType = TargetModelType.Monochrome Then
                        Select Case objAbbr.WhatIsMySendMode
                            ' For a monochrome fax, e.g. an Ftp entry is hidden and a Box entry is
                            ' shown.
                            Case SendModeType.Email, _
                                    SendModeType.Box, _
                                    SendModeType.Fax, _
                                    SendModeType.SipFax, _
                                    SendModeType.Ifax, _
                                    SendModeType.IPAddressFax, _
                                    SendModeType.SipFax, _
                                    SendModeType.IPAddressFax
                                Return True
                            Case Else
                                Return False
                        End Select
                    ElseIf enmTargetModelType = TargetModelType.Color Then
                        ' An entry whose own model is not Color skips this block and reaches the
                        ' final Return False.
                        If objAbbr.WhatIsMyTargetModel = TargetModelType.Color Then
                            Select Case objAbbr.WhatIsMySendMode
                                Case SendModeType.SipFax, _
                                        SendModeType.IPAddressFax
                                    Return True
                                Case Else
                                    Return False
                            End Select
                        End If
                    End If
            End Select

        End With

        Return False

    End Function

#End Region

#Region "画面表示"
    ''' <summary>
    ''' 画面表示処理
    ''' </summary>
    Private Sub DispData()


        ' Labels and icon are reset first so a selection with no matching entry shows as empty
        ' with the no-entry icon.
        Me.lblAbbrNo.Text = ""
        Me.lblAbbrName.Text = ""
        Me.lblSendMode.Text = ""
        Me.lblAddress.Text = ""
        lblSendModeImage.ImageIndex = ctlIconList.ImageIndexNoEntry


        For Each objAbbr As v2.DataObjectV23.Device.Address.CAbbr In myAbbrCollection

            ' Matching is on the display number, and Exit For means only the first matching entry
            ' is shown.
            If objAbbr.DispAbbrNo = mySelectAbbrNo Then

                Me.lblAbbrNo.Text = objAbbr.DispAbbrNo
                Me.lblAbbrName.Text = objAbbr.Name
                Me.lblSendMode.Text = myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
                Me.lblAddress.Text = myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
                lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)

                Exit For
            End If
        Next

        ' Focus goes to the browse button after every redraw, including the one in ObjectToGUI.
        Me.btnBrowse_AcsD.Focus()
    End Sub
#End Region

#Region "選択ダイアログを開く"
    ''' <summary>
    ''' 選択ダイアログを開く
    ''' </summary>
    Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click

        ' If ObjectToGUI has not run, the parameter and device fields are Nothing and the list has
        ' columns but no rows.
        Dim frm As New FSelectList(Me.ParentForm, myParameterInfo, myDeviceInfo, myAbbrList, "TreeItem_AddressSetting", FSelectList.DataType.SelectDial)

        With frm
            .SelectedID = mySelectAbbrNo
            ' On Cancel or any other result the selection and labels stay as they were.
            If .ShowDialog = DialogResult.OK Then

                mySelectAbbrNo = .SelectedID

                Call DispData()

            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        frm.Dispose()
    End Sub

#End Region
End Class
End Namespace
