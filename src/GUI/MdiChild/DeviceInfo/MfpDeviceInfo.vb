' Fills a device information MDI child window with three list views: basic registration details,
' the last access time of the user-auth and address-book reads, and the device's current status.
' The constructor passes the management record, device object and parameter settings to
' AbstractMfpView, and the fields m_DeviceManagementInfo, m_DeviceInfo and m_ParameterInfo are
' then read here. myInit styles the lists and builds their columns from the parameter settings,
' and the Load event then runs updateDisplay to add the rows. Each status row gets a state icon
' index, chosen by the two getIconIndex overloads for printer and scanner states and fixed at 1
' for raised system or power flags.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace GUI.MdiChild.DeviceInfo
Public Class MfpDeviceInfo
    Inherits AbstractMfpView

#Region "コンストラクタ"
    Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor runs first because myInit reads m_ParameterInfo. myInit runs only
        ' after InitializeComponent, since it touches the list views, tooltip and group box that
        ' InitializeComponent creates.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Me.myInit()
    End Sub
#End Region

#Region "初期処理"
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Private Sub myInit()
        ' All three list views get the same style call with the same extra arguments, so they look
        ' alike; their columns are added afterwards from the parameter settings.
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        CFormUtility.SetListViewStyle(Me.lstDeviceBasicInfo, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(Me.lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(Me.lstDeviceStatus, Nothing, Nothing, False)

        'XMLに設定されているカラムの設定を行う
        CDeviceBasicInfo.ResetListColumns(Me.m_ParameterInfo.DeviceBasicInfoColumn, Me.lstDeviceBasicInfo)
        ' Each list takes its column layout from its own setting in m_ParameterInfo, so changing
        ' one list's columns leaves the other two unchanged.
        CDeviceBasicInfo.ResetListColumns(Me.m_ParameterInfo.DeviceLastAccessInfoColumn, Me.lstLastAccess)
        CDeviceBasicInfo.ResetListColumns(Me.m_ParameterInfo.DeviceStatusInfoColumn, Me.lstDeviceStatus)

        'グループ名を更新する
        Me.grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())
    End Sub
#End Region

#Region "イベント"
    ''' <summary>
    ''' ロード時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MfpDeviceInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '表示内容更新
        Me.updateDisplay()
    End Sub
#End Region

#Region "表示"
    ''' <summary>
    ''' 表示更新
    ''' </summary>
    Private Sub updateDisplay()

        '登録名
        Dim tmpItem As ListViewItem = Me.lstDeviceBasicInfo.Items.Add(CResource.GetResource("Message_RegistName", "", ""))
        ' Each row holds the resource label in the first column and the value as a sub-item. Rows
        ' are only appended here, never cleared, so each further call of updateDisplay would add a
        ' second set.
        tmpItem.SubItems.Add(Me.m_DeviceManagementInfo.RegisterName)

        'グループ名
        tmpItem = Me.lstDeviceBasicInfo.Items.Add(CResource.GetResource("Message_GroupName", "", ""))
        tmpItem.SubItems.Add(Me.m_DeviceManagementInfo.GroupName)

        'モデル名称
        tmpItem = Me.lstDeviceBasicInfo.Items.Add(CResource.GetResource("Message_ModelName", "", ""))
        tmpItem.SubItems.Add(Me.m_DeviceManagementInfo.ModelName)

        '装置ネットワークアドレス
        tmpItem = Me.lstDeviceBasicInfo.Items.Add(CResource.GetResource("Message_DeviceAddress", "", ""))
        tmpItem.SubItems.Add(Me.m_DeviceManagementInfo.HostAddress)

        '各読み込み項目ごとに最終アクセス日時を設定する
        With Me.m_DeviceManagementInfo
            ' Rows follow the order of LoadConfigList. Only UserAuth and
            ' Address entries produce rows, and all other functions are skipped.
            ' DoLoad is read from entry i, but the time comes from ItemByFunction, so duplicate
            ' entries for one function each add their own row.
            For i As Integer = 0 To .LoadConfigList.Count - 1
                Select Case .LoadConfigList.Item(i).FunctionKind
                    Case InterfaceDefine.CEnumDefine.EFunction.UserAuth

                        ' The DoLoad flag of this entry decides whether a row appears, so if no
                        ' UserAuth or Address entry has DoLoad set, lstLastAccess stays empty.
                        If .LoadConfigList.Item(i).DoLoad = False Then
                            '読み込み項目ではない場合、次の項目へ処理を移す
                            Continue For
                        End If

                        '認証設定
                        tmpItem = Me.lstLastAccess.Items.Add(CResource.GetResource("Message_LastAccess_AuthSetting", "", ""))
                        ' SetAccessTime adds exactly one sub-item, which becomes the second column
                        ' next to the label just added.
                        SetAccessTime(tmpItem, m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.UserAuth))

                    Case InterfaceDefine.CEnumDefine.EFunction.Address

                        If .LoadConfigList.Item(i).DoLoad = False Then
                            '読み込み項目ではない場合、次の項目へ処理を移す
                            Continue For
                        End If

                        '電子アドレス帳設定
                        tmpItem = Me.lstLastAccess.Items.Add(CResource.GetResource("Message_LastAccess_AddressSetting", "", ""))
                        ' The Address row gets its time the same way as the UserAuth row, from the
                        ' config that ItemByFunction returns for that function.
                        SetAccessTime(tmpItem, m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Address))

                End Select
            Next
        End With

        ' Under local file management the status list gets no rows at all, while the basic and
        ' last-access lists are still filled.
        If Me.m_DeviceManagementInfo.IsLocalFileManagement = False Then
            'ローカルファイル参照の管理方法ではない

            '装置ステータス情報

            'プリンタステータス状態
            tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_Printer", "", ""))
            ' Passing the printer enum makes the compiler pick the printer overload of
            ' getIconIndex. For example, a print unit error gives index 1 and a print job state
            ' gives 2.
            tmpItem.StateImageIndex = getIconIndex(Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.PrinterStatus.StatusByEnum)
            tmpItem.SubItems.Add(Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.PrinterStatus.GetStatusDisplayString())

            'スキャナーステータス状態
            tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_Scanner", "", ""))
            ' The scanner enum selects the scanner overload, which maps its states the same way
            ' the printer overload does.
            tmpItem.StateImageIndex = getIconIndex(Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.ScannerStatus.StatusByEnum)
            tmpItem.SubItems.Add(Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.ScannerStatus.GetStatusDisplayString())

            'サービスモード
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.ServiceMode.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                ' Each flag is a string, upper-cased and compared with Boolean.TrueString
                ' upper-cased ("TRUE"). So "true" or "True" adds the row, while any other text,
                ' including an empty string, adds nothing, and a Nothing value would throw on
                ' ToUpper.
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsServiceMode", "", ""))
                ' Index 1 is the same index that getIconIndex returns for a print unit error, so
                ' every raised system flag shows that icon.
                tmpItem.StateImageIndex = 1
            End If

            '管理者モード
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.AdminMode.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                ' Several flags can be set at once, and each adds its own row under the same
                ' SystemStatus label.
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsAdminMode", "", ""))
                tmpItem.StateImageIndex = 1
            End If

            'デバイスロック
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.DeviceLock.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsDeviceLock", "", ""))
                tmpItem.StateImageIndex = 1
            End If

            'TWAINロック
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.TwainLock.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsTwainLock", "", ""))
                tmpItem.StateImageIndex = 1
            End If

            'プログラムアップデート
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.ProgramUpdate.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsProgramUpdate", "", ""))
                tmpItem.StateImageIndex = 1
            End If

            'インタラプト
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.Interrupt.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsInterrupt", "", ""))
                tmpItem.StateImageIndex = 1
            End If

            '低電力モード
            '  副電源
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.PowerStatus.SubPower.ToUpper.Equals(Boolean.FalseString.ToUpper) Then
                ' SubPower adds its row when the value reads false, unlike the other flags, which
                ' add one on true; for example, "FALSE" or "false" shows the sub power message.
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_PowerStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsSubPower", "", ""))
                tmpItem.StateImageIndex = 1
            End If

            '  スリープ
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.PowerStatus.Sleep.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                ' Sleep and LowPower are checked independently, so both can appear together, and
                ' also alongside the SubPower row.
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_PowerStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsSleep", "", ""))
                tmpItem.StateImageIndex = 1
            End If

            '  低電力
            If Me.m_DeviceInfo.AdminDeviceInfo.StatusInfo.PowerStatus.LowPower.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                tmpItem = Me.lstDeviceStatus.Items.Add(CResource.GetResource("Message_DeviceStatus_PowerStatus", "", ""))
                tmpItem.SubItems.Add(CResource.GetResource("Message_DeviceStatus_IsLowPower", "", ""))
                tmpItem.StateImageIndex = 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' アクセス時刻を追加する
    ''' </summary>
    ''' <param name="targetItem">追加するリストビューアイテム</param>
    ''' <param name="config">表示したい読込みデータの取得設定</param>
    ''' <remarks></remarks>
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)
        ' IsNoAccess selects the no-access resource text; otherwise LastAccessDate is written in
        ' its ToString form. Only the item's sub-items are changed, so passing it ByRef does not
        ' affect the result.
        If config.IsNoAccess Then
            '未アクセスの場合
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", ""))

        Else
            '既にアクセス済みの場合
            targetItem.SubItems.Add(config.LastAccessDate.ToString)

        End If
    End Sub

    ''' <summary>
    ''' ステータス状態にあったアイコンインデックスを返す
    ''' </summary>
    ''' <param name="currentStatus">現在のステータス</param>
    ''' <returns>アイコンインデックス</returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus) As Integer

        ' States map to three indices: 2 for the three print job states, 1 only for プリントユニットエラー,
        ' and 0 for stop, standby, jam, undefined and any other value.
        Select Case currentStatus
            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.ストップ

                Return 0

            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.スタンバイ

                Return 0

            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.プリントジョブ中

                Return 2

            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.プリントジョブ中止中

                Return 2

            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.プリントジョブ中止

                Return 2

            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.ジャム中

                Return 0

            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.プリントユニットエラー

                Return 1

            Case DataObjectV23.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.未定義

                Return 0

            ' Case Else gives index 0 to any value not listed above, matching stop and standby.
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' ステータス状態にあったアイコンインデックスを返す
    ''' </summary>
    ''' <param name="currentStatus">現在のステータス</param>
    ''' <returns>アイコンインデックス</returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus) As Integer

        ' Same mapping as the printer overload: 2 for the three scan job states, 1 for the error
        ' member, and 0 for everything else.
        Select Case currentStatus
            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.ストップ

                Return 0

            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.スタンバイ

                Return 0

            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.スキャンジョブ中

                Return 2

            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.スキャンジョブ中止中

                Return 2

            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.スキャンジョブ中止

                Return 2

            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.ジャム中

                Return 0

            ' The scanner enum has its own プリントユニットエラー member, and it maps to 1 like the printer
            ' one.
            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.プリントユニットエラー

                Return 1

            Case DataObjectV23.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.未定義

                Return 0

            Case Else
                ' Unlisted scanner values fall back to 0, the same index as ストップ and スタンバイ.
                Return 0
        End Select

    End Function

#End Region

End Class
End Namespace
