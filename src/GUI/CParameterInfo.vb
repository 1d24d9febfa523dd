' Holds the shared display state for a device-administration plugin's function tree: localized
' label strings, list-view column sets, and the edited or error status of each tree node. The
' constructor first builds three parallel arrays indexed by the TreeItem constants (node kind,
' base label and TreeNode slot). It then loads every label once from the resource library and
' builds the column collections from a device. Views are registered through AbstractMfpView and
' FDeviceView. UpdateTree then recomputes the authentication, address-book and administrator
' branches, restyles their nodes, and enables writing only when something is edited and nothing is
' in error. The public helpers turn stored setting codes into these cached labels or decide which
' send modes a device supports.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace GUI

''' <summary>
''' Call order matters. FDeviceView must be assigned before UpdateTree or SetEnabledWriteButton is
''' called, and AbstractMfpView must be assigned before UpdateTree, because both fields are
''' dereferenced without a Nothing check.
''' </summary>
Public Class CParameterInfo

#Region "Variable Declaration"
#Region "Feild"
    'FunctionType = CR1Ph30PluginTypes.FunctionTreeNodeTypeの時に、FunctionParameterObject.FunctionItem 
    Public FunctionStringArray As String()                                   'Treeの項目名
    ''' <summary>
    ''' FunctionValueArray, FunctionStringArray and FunctionNodeArray are parallel. CreateParameter
    ''' sizes all three to indexes 0 through TreeItem_TimeCompensation (47 slots), so one TreeItem
    ''' constant selects a node's kind, its base label and its TreeNode. NodeToIndex searches
    ''' FunctionValueArray to get from a kind back to that shared index.
    ''' </summary>
    Public FunctionValueArray As CR1Ph30PluginTypes.FunctionTreeNodeType()  'Treeの項目種別
    ''' <summary>
    ''' Only sized in this class. SetNodeText and the propagation loop in UpdateAdminTree skip slots
    ''' that are still Nothing. The final lookup of the administrator root in UpdateAdminTree has no
    ''' such check, so that slot must be filled before the administrator branch is refreshed.
    ''' </summary>
    Public FunctionNodeArray As TreeNode()                                   'TreeNode配列
    ' Item indexes for FunctionStringArray and FunctionValueArray
    Public Const TreeItem_DeviceInfo As Integer = 0 'デバイス情報
    ''' <summary>
    ''' The TreeItem constants are consecutive indexes 0 to 46 into the parallel function arrays and
    ''' into the view array set through AbstractMfpView. Several are also reused as the plain
    ''' numbers 10 to 20 when indexing mySendModeString and mySearchKey. TreeItem_BoxInfo,
    ''' TreeItem_AdminSetting and TreeItem_SleepSetting additionally size the string and status
    ''' arrays.
    ''' </summary>
    Public Const TreeItem_SystemInfo As Integer = 1  'システム情報
    Public Const TreeItem_CounterInfo As Integer = 2 'カウンター情報
    Public Const TreeItem_AuthSetting As Integer = 3 '認証設定
    Public Const TreeItem_TrackSetting As Integer = 4 'トラック管理一覧
    Public Const TreeItem_UserSetting As Integer = 5 'ユーザー管理一覧
    Public Const TreeItem_AddressInfo As Integer = 6 'アドレス帳情報
    Public Const TreeItem_AddressSetting As Integer = 7 'アドレス帳設定
    Public Const TreeItem_GroupSetting As Integer = 8 '同報送信設定
    Public Const TreeItem_ProgramKeySetting As Integer = 9 'プログラムキー設定
    Public Const TreeItem_TitleSetting As Integer = 10 '件名設定
    Public Const TreeItem_TextSetting As Integer = 11 '本文設定
    Public Const TreeItem_PrefixSetting As Integer = 12 '接頭/接尾語設定
    ''' <summary>
    ''' Besides its tree slot, this value sizes mySendModeString to indexes 0 to 12 (BoxInfo minus
    ''' one as the upper bound).
    ''' </summary>
    Public Const TreeItem_BoxInfo As Integer = 13 'ボックス情報
    ''' <summary>
    ''' Besides its tree slot, this value sizes myIsErrorNode and myIsEditedNode to indexes 0 to 13.
    ''' That range covers the authentication slots 3 to 5 and the address-book slots 7 to 12 that
    ''' the Check methods flag.
    ''' </summary>
    Public Const TreeItem_AdminSetting As Integer = 14 '管理者設定
    Public Const TreeItem_OnLineSupport As Integer = 15 'オンラインサポート
    Public Const TreeItem_Scan As Integer = 16
    Public Const TreeItem_FaxRoot As Integer = 17 'ファクス設定
    Public Const TreeItem_FaxMultiLine As Integer = 18
    Public Const TreeItem_SecurityRoot As Integer = 19 'セキュリティ設定
    Public Const TreeItem_PowerManageRoot As Integer = 20
    ''' <summary>
    ''' Besides its tree slot, this value sizes mySearchKey to indexes 0 to 20, one slot for each of
    ''' the twenty-one search-key labels the constructor loads.
    ''' </summary>
    Public Const TreeItem_SleepSetting As Integer = 21
    Public Const TreeItem_WeeklySetting As Integer = 22
    Public Const TreeItem_OperatingDaySetting As Integer = 23
    Public Const TreeItem_NetworkRoot As Integer = 24 'ネットワーク設定
    Public Const TreeItem_Dns As Integer = 25 'DNS
    Public Const TreeItem_Raw As Integer = 26 'RAW
    Public Const TreeItem_IpFilterRoot As Integer = 27
    Public Const TreeItem_IpFilterAdmission As Integer = 28
    Public Const TreeItem_IpFilterRejection As Integer = 29
    Public Const TreeItem_NetWare As Integer = 30
    Public Const TreeItem_Ipp As Integer = 31
    Public Const TreeItem_Ftp As Integer = 32
    Public Const TreeItem_Snmp As Integer = 33
    Public Const TreeItem_Smb As Integer = 34
    Public Const TreeItem_AppleTalk As Integer = 35
    Public Const TreeItem_Bonjour As Integer = 36
    Public Const TreeItem_Ldap As Integer = 37
    Public Const TreeItem_LdapServer1 As Integer = 38
    Public Const TreeItem_LdapServer2 As Integer = 39
    Public Const TreeItem_LdapServer3 As Integer = 40
    Public Const TreeItem_LdapServer4 As Integer = 41
    Public Const TreeItem_LdapServer5 As Integer = 42
    Public Const TreeItem_EMailSmtp As Integer = 43
    Public Const TreeItem_EMailPop As Integer = 44
    Public Const TreeItem_TcpSocket As Integer = 45
    ''' <summary>
    ''' Highest index. CreateParameter uses it as the upper bound of FunctionValueArray, and the
    ''' label and node arrays copy that bound through UBound, so adding a node means adding a
    ''' constant here and raising this value.
    ''' </summary>
    Public Const TreeItem_TimeCompensation As Integer = 46

    ''' <summary>
    ''' Stored search-key code that GetSearchKey maps to the SearchKey_NoSetting label, held in
    ''' mySearchKey slot 20.
    ''' </summary>
    Public Const NO_SETTING As String = "NoSetting"
    ''' <summary>
    ''' Pixels taken off a list view's width in ChangeListViewSize before the flexible column
    ''' receives whatever width remains.
    ''' </summary>
    Private Const SCROLLBAR_WIDTH As Integer = 22

    'この値はDeviceManagementのMainToolStripMenu_Clickを呼び出すために使用される
    Private myDeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo

    Private myMessageBoxTitle As String 'メッセージボックスのタイトル


    'Dataフォルダ施行ファイル置き場
    Private myDataFolderPath As String
    'ヘルプファイル場所
    Private myHelpFolderPath As String
    'ヘルプファイル名称
    Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"


    Private mySelectedFunction As CR1Ph30PluginTypes.FunctionTreeNodeType 'Form表示を行うFunctionTypeを現す変数
    ''' <summary>
    ''' Views indexed by the same TreeItem constants as the function arrays. A slot stays Nothing
    ''' until that view exists, and for any administrator slot that is Nothing, UpdateAdminNode
    ''' falls back to myAdminErrorList.
    ''' </summary>
    Private myAbstractMfpView() As MdiChild.AbstractMfpView
    ''' <summary>
    ''' Set only through the FDeviceView property, which also caches the view's load and write
    ''' buttons. SetEnabledWriteButton toggles myWriteButton together with this view's
    ''' write-to-device menu item.
    ''' </summary>
    Private myFDeviceView As Main.FDeviceView
    Private myLoadButton As Button
    Private myWriteButton As Button


    ''' <summary>
    ''' Per-node error flags for slots 0 to 13. ClearUpdateCounter resets them at the start of each
    ''' UpdateTree, and the Check methods set them. IsAuthSettingError and IsAddressSettingError
    ''' combine the child slots with Or.
    ''' </summary>
    Private myIsErrorNode() As Boolean = New Boolean(TreeItem_AdminSetting - 1) {}
    ''' <summary>
    ''' Edited flags parallel to myIsErrorNode. Each Check method sets at most one of the two flags
    ''' for its slot, and the error branch is tested first, so a slot with an error is never also
    ''' counted as edited.
    ''' </summary>
    Private myIsEditedNode() As Boolean = New Boolean(TreeItem_AdminSetting - 1) {}

    ''' <summary>
    ''' Edit-state labels in slots 0 to 6. GetStatusMessage reads them by fixed index, so the order
    ''' of the resource keys in the constructor decides which label each edit flag shows.
    ''' </summary>
    Private myEditModeString() As String = New String(6) {}
    ''' <summary>
    ''' Send-mode labels in slots 0 to 12. Slots 10 to 12 are written and read through
    ''' TreeItem_TitleSetting, TreeItem_TextSetting and TreeItem_PrefixSetting, used only as the
    ''' numbers 10, 11 and 12.
    ''' </summary>
    Private mySendModeString() As String = New String(TreeItem_BoxInfo - 1) {}
    ''' <summary>
    ''' Send-group labels read by GetSendGroupName: slot 0 for Scan, 1 for Fax and 2 for DoNotCare.
    ''' </summary>
    Private mySendGroupString() As String = New String(2) {}
    ''' <summary>
    ''' Target-model labels: slot 0 for Monochrome and slot 1 for Color, shared by both
    ''' GetTargetModelName functions.
    ''' </summary>
    Private myTargetModelString() As String = New String(1) {}
    ''' <summary>
    ''' Search-key labels in slots 0 to 20, paired one to one with the codes GetSearchKey accepts.
    ''' The constructor and GetSearchKey must stay in step slot by slot.
    ''' </summary>
    Private mySearchKey() As String = New String(TreeItem_SleepSetting - 1) {}

    ''' <summary>
    ''' Each field from here to the region end holds one localized label, fetched once in the
    ''' constructor. The Get functions and read-only properties return these cached strings, so an
    ''' instance keeps the labels it loaded at construction.
    ''' </summary>
    Private myWellUse As String
    Private myEnabledMessage As String
    Private myDisabledMessage As String
    Private myOnMessage As String
    Private myOffMessage As String
    Private myBwPrint As String
    Private myColorPrint As String
    Private myEnableCopy As String
    Private myEnableScan As String
    Private myEnableFaxSend As String
    Private myEnableBox As String
    Private myEnablePrint As String
    Private myEnablePrintSend As String
    Private myColorSend As String
    Private myFunctionEnabled As String
    Private myBoxAttributePublic As String
    Private myBoxAttributePrivate As String
    Private myBoxAttributePrivateAndPublic As String
    Private myBoxTypeUser As String
    Private myBoxTypeRelay As String
    Private myBoxTypeBulletinBoard As String
    Private myAllEnabled As String
    Private myTotalLimit As String
    Private myBwLimit As String
    Private myColorLimit As String
    Private myNoLimitSetting As String
    Private myNoSetting As String

    Private myManageOn As String
    Private myManageOff As String

    Private myFunctionOn As String
    Private myFunctionOff As String
    Private myFunctionAuto As String
    Private myFunctionSetting As String
    Private myFunctionNoSetting As String

    Private myConnectEnabled As String
    Private myConnectDisabled As String
    Private myDoUseMessage As String
    Private myDoNotUseMessage As String
    Private myEnablePassword As String
    Private myDisablePassword As String

    Private myBookCopyTypeNameBook As String
    Private myBookCopyTypeNameDivide As String
    Private myBookCopyTypeNameFront As String
    Private myBookCopyTypeNameFrontRear As String

    Private myBookCopyBindNameRight As String
    Private myBookCopyBindNameLeft As String
    Private myPageCopyBindNameRight As String
    Private myPageCopyBindNameLeft As String

    Private myBindDirectionNameTop As String
    Private myBindDirectionNameRight As String
    Private myBindDirectionNameLeft As String
    Private myBindDirectionNameTopBottom As String
    Private myBindDirectionNameLeftRight As String

    Private myDirectionNameTop As String
    Private myDirectionNameRight As String
    Private myDirectionNameLeft As String
    Private myDirectionNameBottom As String
    Private myPerPage As String
    Private myAllPage As String
    Private myBothSide As String
    Private myOneSide As String

    Private myCoverDuplex As String
    Private mySpecialOriginMixed As String
    Private mySpecialOriginNone As String
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so FindKeyWord returns "" before anyone sets
    ''' it.
    ''' </summary>
    Private myFindKeyWord As String = ""
    ''' <summary>
    ''' SetNodeText puts these suffixes in parentheses after a node label. The constructor loads
    ''' them from the same resources as GetStatusMessage's OnError and UpdateData labels, so tree
    ''' suffixes and row status texts match.
    ''' </summary>
    Private myErrorResource As String
    Private myEditedResource As String

    ''' <summary>
    ''' Column sets for the list views. CreateListColumn builds them all from the constructor's
    ''' device, and the public properties let callers read or replace each one.
    ''' </summary>
    Private myTrackListColumn As CListView.CListColumnCollection
    Private myUserListColumn As CListView.CListColumnCollection
    Private myAbbrListColumn As CListView.CListColumnCollection
    Private myGroupAbbrListColumn As CListView.CListColumnCollection
    Private myProgramKeyListColumn As CListView.CListColumnCollection
    Private myPrefixSuffixListColumn As CListView.CListColumnCollection
    Private mySubjectListColumn As CListView.CListColumnCollection
    Private myContentListColumn As CListView.CListColumnCollection
    Private myBoxListColumn As CListView.CListColumnCollection
    Private myDeviceBasicInfoColumn As CListView.CListColumnCollection
    Private myDeviceLastAccessInfoColumn As CListView.CListColumnCollection
    Private myDeviceStatusInfoColumn As CListView.CListColumnCollection
    Private myDeviceOptionInfoColumn As CListView.CListColumnCollection
    Private myDeviceFWVersionInfoColumn As CListView.CListColumnCollection
    Private myDeviceCounterInfoColumn As CListView.CListColumnCollection
    ''' <summary>
    ''' Supplies the edit state of administrator functions whose views have not been created.
    ''' UpdateAdminNode queries it with GetEditFlag for the node kind.
    ''' </summary>
    Private myAdminErrorList As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
    Private myRunSettingColumn As CListView.CListColumnCollection
    ''' <summary>
    ''' UpdateTree recomputes this from the administrator root's combined flag. CreateData,
    ''' UpdateData or DeleteData make it edited, and OnError or Duplicate make it in error. Both
    ''' stay False when the Admin function is not marked for loading.
    ''' </summary>
    Private myAdminSettingEdited As Boolean
    Private myAdminSettingOnError As Boolean
    ''' <summary>
    ''' Year and month a run-setting view shows. The constructor starts them at the current date,
    ''' and callers may move them through the properties.
    ''' </summary>
    Private myRunSettingDispYear As Integer
    Private myRunSettingDispMonth As Integer
#End Region

#Region "Function"
    ''' <summary>
    ''' Style selector for SetNodeText. Normal gives the plain label in regular weight, Edited adds
    ''' the update suffix in bold, and OnError adds the error suffix in bold italic.
    ''' </summary>
    Private Enum NodeType As Integer
        Normal = 0
        Edited = 1
        OnError = 2
    End Enum
#End Region
#End Region

    ''' <summary>
    ''' _DeviceInfo builds the list columns and is the device the admin error list asks about. Its
    ''' authentication data must be present, because the track columns depend on its track mode.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _MessageBoxTitle As String, ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String, _
                   ByVal _DeviceInfo As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice)
        '----DeviceManagementのMainToolStripMenu_Clickを含むオブジェクトを取得
        myDeviceManagementInfo = _DeviceManagementInfo

        myMessageBoxTitle = _MessageBoxTitle

        'Dataフォルダ格納場所
        myDataFolderPath = _DataFolderPath
        'ヘルプファイル場所
        myHelpFolderPath = _HelpFolderPath

        ' Must run before anything reads the function arrays. It needs only the resource library,
        ' so it can come ahead of the label loading below.
        Call CreateParameter()

        ' GetStatusMessage returns these by fixed slot: 0 add, 1 delete, 2 update, 4 registered, 5
        ' error, 6 duplicate. Reordering the keys changes which label each flag shows.
        myEditModeString(0) = Library.CResource.GetResource("EditMode_Add", "", "")
        myEditModeString(1) = Library.CResource.GetResource("EditMode_Delete", "", "")
        myEditModeString(2) = Library.CResource.GetResource("EditMode_Update", "", "")
        myEditModeString(3) = Library.CResource.GetResource("EditMode_Unregistered", "", "")
        myEditModeString(4) = Library.CResource.GetResource("EditMode_Registered", "", "")
        myEditModeString(5) = Library.CResource.GetResource("EditMode_Error", "", "")
        myEditModeString(6) = Library.CResource.GetResource("EditMode_Duplicate", "", "")

        ' Slots 0 to 9 use literal indexes and slots 10 to 12 use TreeItem constants whose values
        ' are 10, 11 and 12. GetSendModeName reads them back with the same expressions.
        mySendModeString(0) = Library.CResource.GetResource("SendMode_None", "", "")
        mySendModeString(1) = Library.CResource.GetResource("SendMode_Email", "", "")
        mySendModeString(2) = Library.CResource.GetResource("SendMode_Smb", "", "")
        mySendModeString(3) = Library.CResource.GetResource("SendMode_Box", "", "")
        mySendModeString(4) = Library.CResource.GetResource("SendMode_Ifax", "", "")
        mySendModeString(5) = Library.CResource.GetResource("SendMode_Fax", "", "")
        mySendModeString(6) = Library.CResource.GetResource("SendMode_Abbr", "", "")
        mySendModeString(7) = Library.CResource.GetResource("SendMode_GroupAbbr", "", "")
        mySendModeString(8) = Library.CResource.GetResource("SendMode_UniversalSend", "", "")
        mySendModeString(9) = Library.CResource.GetResource("SendMode_Ftp", "", "")
        mySendModeString(TreeItem_TitleSetting) = Library.CResource.GetResource("SendMode_NoRegistered", "", "")
        mySendModeString(TreeItem_TextSetting) = Library.CResource.GetResource("SendMode_SipFax", "", "")
        mySendModeString(TreeItem_PrefixSetting) = Library.CResource.GetResource("SendMode_IPAddressFax", "", "")

        ' Order matches GetSendGroupName: Scan, Fax, DoNotCare.
        mySendGroupString(0) = Library.CResource.GetResource("SendGroup_Scan", "", "")
        mySendGroupString(1) = Library.CResource.GetResource("SendGroup_Fax", "", "")
        mySendGroupString(2) = Library.CResource.GetResource("SendGroup_DoNotCare", "", "")

        myTargetModelString(0) = Library.CResource.GetResource("DeviceType_Monochrome", "", "")
        myTargetModelString(1) = Library.CResource.GetResource("DeviceType_Color", "", "")

        ' Twenty-one labels, slots 0 to 20. The last eleven are addressed through TreeItem
        ' constants 10 to 20 purely as numbers and must match the slots GetSearchKey returns.
        mySearchKey(0) = Library.CResource.GetResource("SearchKey_Aa", "", "")
        mySearchKey(1) = Library.CResource.GetResource("SearchKey_Ka", "", "")
        mySearchKey(2) = Library.CResource.GetResource("SearchKey_Sa", "", "")
        mySearchKey(3) = Library.CResource.GetResource("SearchKey_Ta", "", "")
        mySearchKey(4) = Library.CResource.GetResource("SearchKey_Na", "", "")
        mySearchKey(5) = Library.CResource.GetResource("SearchKey_Ha", "", "")
        mySearchKey(6) = Library.CResource.GetResource("SearchKey_Ma", "", "")
        mySearchKey(7) = Library.CResource.GetResource("SearchKey_Ya", "", "")
        mySearchKey(8) = Library.CResource.GetResource("SearchKey_RaWa", "", "")
        mySearchKey(9) = Library.CResource.GetResource("SearchKey_Ascii", "", "")
        mySearchKey(TreeItem_TitleSetting) = Library.CResource.GetResource("SearchKey_Abc", "", "")
        mySearchKey(TreeItem_TextSetting) = Library.CResource.GetResource("SearchKey_Def", "", "")
        mySearchKey(TreeItem_PrefixSetting) = Library.CResource.GetResource("SearchKey_Ghi", "", "")
        mySearchKey(TreeItem_BoxInfo) = Library.CResource.GetResource("SearchKey_Jkl", "", "")
        mySearchKey(TreeItem_AdminSetting) = Library.CResource.GetResource("SearchKey_Mno", "", "")
        mySearchKey(TreeItem_OnLineSupport) = Library.CResource.GetResource("SearchKey_Prqs", "", "")
        mySearchKey(TreeItem_Scan) = Library.CResource.GetResource("SearchKey_Tuv", "", "")
        mySearchKey(TreeItem_FaxRoot) = Library.CResource.GetResource("SearchKey_Wxyz", "", "")
        mySearchKey(TreeItem_FaxMultiLine) = Library.CResource.GetResource("SearchKey_Other", "", "")
        mySearchKey(TreeItem_SecurityRoot) = Library.CResource.GetResource("SearchKey_JpOther", "", "")
        mySearchKey(TreeItem_PowerManageRoot) = Library.CResource.GetResource("SearchKey_NoSetting", "", "")
        '-------------------------------------------------
        '日付：2016/01/19
        'メッセージの言語化
        myWellUse = Library.CResource.GetResource("WellUseON", "", "")
        ' Simple on/off, enabled/disabled and permission labels that the read-only properties and
        ' the permission-list builders return or concatenate.
        myEnabledMessage = Library.CResource.GetResource("Enabled", "", "")
        myDisabledMessage = Library.CResource.GetResource("Disabled", "", "")
        myOnMessage = Library.CResource.GetResource("Enable", "", "")
        myOffMessage = Library.CResource.GetResource("Disable", "", "")
        myBwPrint = Library.CResource.GetResource("EnableBwPrint", "", "")
        myColorPrint = Library.CResource.GetResource("EnableColorPrint", "", "")
        myEnableCopy = Library.CResource.GetResource("EnableCopy", "", "")
        myEnableScan = Library.CResource.GetResource("EnableScan", "", "")
        myEnableFaxSend = Library.CResource.GetResource("EnableFaxSend", "", "")
        myEnableBox = Library.CResource.GetResource("EnableBox", "", "")
        myEnablePrint = Library.CResource.GetResource("EnablePrint", "", "")
        myEnablePrintSend = Library.CResource.GetResource("EnablePrintSend", "", "")
        myColorSend = Library.CResource.GetResource("EnableColorSend", "", "")
        myTotalLimit = Library.CResource.GetResource("TotalLimit", "", "")
        myBwLimit = Library.CResource.GetResource("BwLimit", "", "")
        myColorLimit = Library.CResource.GetResource("ColorLimit", "", "")
        myAllEnabled = Library.CResource.GetResource("All_Enabled", "", "")
        myNoLimitSetting = Library.CResource.GetResource("No_Limit_Setting", "", "")
        myFunctionEnabled = Library.CResource.GetResource("FunctionEnabled", "", "")
        myNoSetting = Library.CResource.GetResource("No_Setting", "", "")
        myManageOn = Library.CResource.GetResource("ManageOn", "", "")
        myManageOff = Library.CResource.GetResource("ManageOff", "", "")
        myFunctionOn = Library.CResource.GetResource("Function_On", "", "")
        myFunctionOff = Library.CResource.GetResource("Function_Off", "", "")
        myFunctionAuto = Library.CResource.GetResource("Function_Auto", "", "")
        myFunctionSetting = Library.CResource.GetResource("Function_Setting", "", "")
        myFunctionNoSetting = Library.CResource.GetResource("Function_NoSetting", "", "")
        myConnectEnabled = Library.CResource.GetResource("ConnectEnabled", "", "")
        myConnectDisabled = Library.CResource.GetResource("ConnectDisabled", "", "")
        ' The node suffixes reuse the EditMode_Error and EditMode_Update resources, so a tree
        ' node's suffix equals the status text GetStatusMessage gives for OnError and UpdateData
        ' rows.
        myErrorResource = Library.CResource.GetResource("EditMode_Error", "", "")
        myEditedResource = Library.CResource.GetResource("EditMode_Update", "", "")
        myDoUseMessage = Library.CResource.GetResource("DoUse", "", "")
        myDoNotUseMessage = Library.CResource.GetResource("DoNotUse", "", "")
        myEnablePassword = Library.CResource.GetResource("EnablePassword", "", "")
        myDisablePassword = Library.CResource.GetResource("DisablePassword", "", "")
        myBoxAttributePublic = Library.CResource.GetResource("BoxAttribute_Public", "", "")
        myBoxAttributePrivate = Library.CResource.GetResource("BoxAttribute_Private", "", "")
        myBoxAttributePrivateAndPublic = Library.CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
        myBoxTypeUser = Library.CResource.GetResource("BoxType_User", "", "")
        myBoxTypeRelay = Library.CResource.GetResource("BoxType_Relay", "", "")
        myBoxTypeBulletinBoard = Library.CResource.GetResource("BoxType_BulletinBoard", "", "")

        ' Book-copy, bind, direction, page-mode, duplex and mixed-original labels read by the
        ' matching Get...Name functions.
        myBookCopyTypeNameBook = Library.CResource.GetResource("BookCopyType_Book", "", "")
        myBookCopyTypeNameDivide = Library.CResource.GetResource("BookCopyType_Divide", "", "")
        myBookCopyTypeNameFront = Library.CResource.GetResource("BookCopyType_FrontCover", "", "")
        myBookCopyTypeNameFrontRear = Library.CResource.GetResource("BookCopyType_FrontRearCover", "", "")
        myBookCopyBindNameRight = Library.CResource.GetResource("BookCopyBind_Right", "", "")
        myBookCopyBindNameLeft = Library.CResource.GetResource("BookCopyBind_Left", "", "")
        myPageCopyBindNameRight = Library.CResource.GetResource("PageCopyBind_Right", "", "")
        myPageCopyBindNameLeft = Library.CResource.GetResource("PageCopyBind_Left", "", "")
        myBindDirectionNameTop = Library.CResource.GetResource("Bind_Top", "", "")
        myBindDirectionNameRight = Library.CResource.GetResource("Bind_Right", "", "")
        myBindDirectionNameLeft = Library.CResource.GetResource("Bind_Left", "", "")
        myBindDirectionNameTopBottom = Library.CResource.GetResource("Bind_TopBottom", "", "")
        myBindDirectionNameLeftRight = Library.CResource.GetResource("Bind_LeftRight", "", "")
        myDirectionNameTop = Library.CResource.GetResource("Direction_Top", "", "")
        myDirectionNameRight = Library.CResource.GetResource("Direction_Right", "", "")
        myDirectionNameLeft = Library.CResource.GetResource("Direction_Left", "", "")
        myDirectionNameBottom = Library.CResource.GetResource("Direction_Bottom", "", "")
        myPerPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")
        myAllPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")
        myBothSide = Library.CResource.GetResource("Duplex_BothSide", "", "")
        myOneSide = Library.CResource.GetResource("Duplex_OneSide", "", "")
        myCoverDuplex = Library.CResource.GetResource("ColumnName_CoverDuplex", "", "")
        mySpecialOriginMixed = Library.CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")
        mySpecialOriginNone = Library.CResource.GetResource("SpacialOrigin_None", "", "")

#Region "管理者情報保持変数"
        'アドレス帳設定
        Call CreateListColumn(_DeviceInfo)
        '管理者設定
        myAdminErrorList = New MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection(_DeviceInfo)
#End Region

#Region "Add 2016/02/02"
        ' 曜日
        myWeekDayName(0) = Library.CResource.GetResource("WeekDay_Sun", "", "")
        ' Slots 0 to 6 run from Sunday to Saturday, the order GetWeekDayNameByDate relies on. The
        ' array is sized by its own field declaration, and field initializers run before this
        ' constructor body, so these writes are in range.
        myWeekDayName(1) = Library.CResource.GetResource("WeekDay_Mon", "", "")
        myWeekDayName(2) = Library.CResource.GetResource("WeekDay_Tue", "", "")
        myWeekDayName(3) = Library.CResource.GetResource("WeekDay_Wed", "", "")
        myWeekDayName(4) = Library.CResource.GetResource("WeekDay_Thr", "", "")
        myWeekDayName(5) = Library.CResource.GetResource("WeekDay_Fri", "", "")
        myWeekDayName(6) = Library.CResource.GetResource("WeekDay_Sat", "", "")

        ' Label returned unchanged by GetStartRunningMessage.
        myStartRunning = Library.CResource.GetResource("StartRunning", "", "")
#End Region


        ' No administrator edits or errors are known until the first UpdateTree computes them, so
        ' both read-only properties start False.
        myAdminSettingEdited = False
        myAdminSettingOnError = False

        ' The run-setting display starts at the current year and month, read from the local clock
        ' once at construction.
        myRunSettingDispYear = System.DateTime.Today.Year
        myRunSettingDispMonth = System.DateTime.Today.Month
    End Sub

#Region "Property"
    ''' <summary>
    ''' Replacing the collection changes which stored flags UpdateAdminNode falls back to for
    ''' administrator views that have not been created.
    ''' </summary>
    Public Property AdminErrorList() As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
        Get
            Return myAdminErrorList
        End Get
        Set(ByVal Value As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection)
            myAdminErrorList = Value
        End Set
    End Property

    Public ReadOnly Property MessageBoxTitle() As String
        Get
            Return myMessageBoxTitle
        End Get
    End Property


    ''' <summary>
    ''' ConfigListの保存場所
    ''' <remarks>Dataフォルダ格納場所</remarks>
    ''' </summary>
    ''' <value>Dataフォルダ格納場所</value>
    ''' <returns>Dataフォルダ格納場所</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataFolderPath() As String
        Get
            Return myDataFolderPath
        End Get
    End Property

    ''' <summary>
    ''' ヘルプファイルの場所
    ''' <remarks>ヘルプファイル場所</remarks>
    ''' </summary>
    ''' <value>ヘルプファイルの場所</value>
    ''' <returns>ヘルプファイルの場所</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HelpFolderPath() As String
        Get
            Return myHelpFolderPath
        End Get
    End Property


    Public WriteOnly Property SelectedFunction() As CR1Ph30PluginTypes.FunctionTreeNodeType
        Set(ByVal Value As CR1Ph30PluginTypes.FunctionTreeNodeType)
            mySelectedFunction = Value
        End Set
    End Property

    ''' <summary>
    ''' The array must be indexed by the TreeItem constants and reach at least slot 46. UpdateTree
    ''' and UpdateAdminNode index it directly by those constants, and UpdateAdminNode loops over
    ''' every administrator slot.
    ''' </summary>
    Public WriteOnly Property AbstractMfpView() As GUI.MdiChild.AbstractMfpView()
        Set(ByVal Value As GUI.MdiChild.AbstractMfpView())
            myAbstractMfpView = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a view also caches its load and write buttons and turns writing off for the new
    ''' view.
    ''' </summary>
    Public Property FDeviceView() As GUI.Main.FDeviceView
        Get
            Return myFDeviceView
        End Get
        Set(ByVal Value As GUI.Main.FDeviceView)
            ' The view is stored before SetEnabledWriteButton runs, because that method also
            ' disables the view's write-to-device menu item through myFDeviceView.
            myFDeviceView = Value
            ' Reading the buttons dereferences Value, so assigning Nothing throws here.
            myLoadButton = Value.btnLoad_AcsD
            myWriteButton = Value.btnWrite_AcsD
            ' A newly attached view always starts with writing disabled until UpdateTree finds
            ' edits and no errors.
            SetEnabledWriteButton(False)
        End Set
    End Property

    ''' <summary>
    ''' Holds a search keyword for callers; nothing in this class filters by it.
    ''' </summary>
    Public Property FindKeyWord() As String
        Get
            Return myFindKeyWord
        End Get
        Set(ByVal Value As String)
            myFindKeyWord = Value
        End Set
    End Property

    ''' <summary>
    ''' The column properties expose the collections built in CreateListColumn. Setting one replaces
    ''' what later callers of the getter receive.
    ''' </summary>
    Public Property TrackListColumn() As CListView.CListColumnCollection
        Get
            Return myTrackListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myTrackListColumn = Value
        End Set
    End Property

    Public Property UserListColumn() As CListView.CListColumnCollection
        Get
            Return myUserListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myUserListColumn = Value
        End Set
    End Property

    Public Property AbbrListColumn() As CListView.CListColumnCollection
        Get
            Return myAbbrListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myAbbrListColumn = Value
        End Set
    End Property

    Public Property GroupAbbrListColumn() As CListView.CListColumnCollection
        Get
            Return myGroupAbbrListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myGroupAbbrListColumn = Value
        End Set
    End Property

    Public Property ProgramKeyListColumn() As CListView.CListColumnCollection
        Get
            Return myProgramKeyListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myProgramKeyListColumn = Value
        End Set
    End Property

    Public Property PrefixSuffixListColumn() As CListView.CListColumnCollection
        Get
            Return myPrefixSuffixListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myPrefixSuffixListColumn = Value
        End Set
    End Property

    Public Property SubjectListColumn() As CListView.CListColumnCollection
        Get
            Return mySubjectListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            mySubjectListColumn = Value
        End Set
    End Property

    Public Property ContentListColumn() As CListView.CListColumnCollection
        Get
            Return myContentListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myContentListColumn = Value
        End Set
    End Property

    Public Property BoxListColumn() As CListView.CListColumnCollection
        Get
            Return myBoxListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myBoxListColumn = Value
        End Set
    End Property

    Public Property DeviceBasicInfoColumn() As CListView.CListColumnCollection
        Get
            Return myDeviceBasicInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceBasicInfoColumn = Value
        End Set
    End Property

    Public Property DeviceLastAccessInfoColumn() As CListView.CListColumnCollection
        Get
            Return myDeviceLastAccessInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceLastAccessInfoColumn = Value
        End Set
    End Property

    Public Property DeviceStatusInfoColumn() As CListView.CListColumnCollection
        Get
            Return myDeviceStatusInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceStatusInfoColumn = Value
        End Set
    End Property

    Public Property DeviceOptionInfoColumn() As CListView.CListColumnCollection
        Get
            Return myDeviceOptionInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceOptionInfoColumn = Value
        End Set
    End Property

    Public Property DeviceFWVersionInfoColumn() As CListView.CListColumnCollection
        Get
            Return myDeviceFWVersionInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceFWVersionInfoColumn = Value
        End Set
    End Property

    Public Property DeviceCounterInfoColumn() As CListView.CListColumnCollection
        Get
            Return myDeviceCounterInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceCounterInfoColumn = Value
        End Set
    End Property

#Region "Add 2016/02/02"
    Public Property RunSettingColumn() As CListView.CListColumnCollection
        Get
            Return myRunSettingColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myRunSettingColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the value cached by the last UpdateTree; reading it does not recompute anything.
    ''' </summary>
    Public ReadOnly Property AdminSettingOnError() As Boolean
        Get
            Return myAdminSettingOnError
        End Get
    End Property

    ''' <summary>
    ''' Cached by the last UpdateTree like AdminSettingOnError; True only for a create, update or
    ''' delete flag on the administrator root.
    ''' </summary>
    Public ReadOnly Property AdminSettingOnEdited() As Boolean
        Get
            Return myAdminSettingEdited
        End Get
    End Property

    Public Property RunSettingDispYear() As Integer
        Get
            Return myRunSettingDispYear
        End Get
        Set(ByVal value As Integer)
            myRunSettingDispYear = value
        End Set
    End Property

    Public Property RunSettingDispMonth() As Integer
        Get
            Return myRunSettingDispMonth
        End Get
        Set(ByVal value As Integer)
            myRunSettingDispMonth = value
        End Set
    End Property
#End Region
#End Region

#Region "Method"
    ''' <summary>
    ''' パラメータ初期化を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateParameter()

        '#########################################################################################
        '#Tree表示用パラメータ設定群
        '#########################################################################################
        '-------------------------------------------------
        'Function種別の設定
        With Me
            ' ReDim with the highest constant gives 47 slots. Each assignment below ties one
            ' TreeItem index to its FunctionTreeNodeType member, which NodeToIndex later searches
            ' to map a node's Tag back to this index.
            ReDim .FunctionValueArray(TreeItem_TimeCompensation)
            .FunctionValueArray(TreeItem_DeviceInfo) = CR1Ph30PluginTypes.FunctionTreeNodeType.DeviceInfoRootType
            .FunctionValueArray(TreeItem_SystemInfo) = CR1Ph30PluginTypes.FunctionTreeNodeType.DeviceSystemType
            .FunctionValueArray(TreeItem_CounterInfo) = CR1Ph30PluginTypes.FunctionTreeNodeType.DeviceCounterType
            .FunctionValueArray(TreeItem_AuthSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AuthRootType
            .FunctionValueArray(TreeItem_TrackSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
            .FunctionValueArray(TreeItem_UserSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
            .FunctionValueArray(TreeItem_AddressInfo) = CR1Ph30PluginTypes.FunctionTreeNodeType.AddressRootType
            .FunctionValueArray(TreeItem_AddressSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
            .FunctionValueArray(TreeItem_GroupSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AddressGroupType
            .FunctionValueArray(TreeItem_ProgramKeySetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AddressProgramType
            .FunctionValueArray(TreeItem_TitleSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTitleType
            .FunctionValueArray(TreeItem_TextSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTextType
            .FunctionValueArray(TreeItem_PrefixSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType
            .FunctionValueArray(TreeItem_BoxInfo) = CR1Ph30PluginTypes.FunctionTreeNodeType.BoxRootType
            ' Slot 14 is the administrator root. After propagation, UpdateAdminTree takes the
            ' whole administrator branch's state from the flag of this kind's slot.
            .FunctionValueArray(TreeItem_AdminSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRootType
            .FunctionValueArray(TreeItem_OnLineSupport) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
            .FunctionValueArray(TreeItem_Scan) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminScanType
            .FunctionValueArray(TreeItem_FaxRoot) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxRootType
            .FunctionValueArray(TreeItem_FaxMultiLine) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
            ' The Security, PowerManage, Network and IpFilter root kinds get no stored flag in
            ' UpdateAdminNode. They start as NoEditData and take their state from their children
            ' during propagation.
            .FunctionValueArray(TreeItem_SecurityRoot) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
            .FunctionValueArray(TreeItem_PowerManageRoot) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
            .FunctionValueArray(TreeItem_SleepSetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
            .FunctionValueArray(TreeItem_WeeklySetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
            .FunctionValueArray(TreeItem_OperatingDaySetting) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
            .FunctionValueArray(TreeItem_NetworkRoot) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
            .FunctionValueArray(TreeItem_Dns) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminDnsType
            .FunctionValueArray(TreeItem_Raw) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRawType
            .FunctionValueArray(TreeItem_IpFilterRoot) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
            .FunctionValueArray(TreeItem_IpFilterAdmission) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
            .FunctionValueArray(TreeItem_IpFilterRejection) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
            .FunctionValueArray(TreeItem_NetWare) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminNetWareType
            .FunctionValueArray(TreeItem_Ipp) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIppType
            .FunctionValueArray(TreeItem_Ftp) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFtpType
            .FunctionValueArray(TreeItem_Snmp) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSnmpType
            .FunctionValueArray(TreeItem_Smb) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSmbType
            .FunctionValueArray(TreeItem_AppleTalk) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
            .FunctionValueArray(TreeItem_Bonjour) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminBonjourType
            .FunctionValueArray(TreeItem_Ldap) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapType
            ' The five LDAP server kinds sit in separate slots but share one view class in
            ' UpdateAdminNode.
            .FunctionValueArray(TreeItem_LdapServer1) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
            .FunctionValueArray(TreeItem_LdapServer2) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
            .FunctionValueArray(TreeItem_LdapServer3) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
            .FunctionValueArray(TreeItem_LdapServer4) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
            .FunctionValueArray(TreeItem_LdapServer5) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
            .FunctionValueArray(TreeItem_EMailSmtp) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
            .FunctionValueArray(TreeItem_EMailPop) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminEMailPopType
            .FunctionValueArray(TreeItem_TcpSocket) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
            .FunctionValueArray(TreeItem_TimeCompensation) = CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
        End With

        '-------------------------------------------------
        'Function名の設定
        With Me
            ' Sized from FunctionValueArray so the label array always has the same bounds as the
            ' kind array. Each label comes from a resource key named like its constant.
            ReDim .FunctionStringArray(UBound(.FunctionValueArray))
            .FunctionStringArray(TreeItem_DeviceInfo) = Library.CResource.GetResource("TreeItem_DeviceInfo", "", "")
            .FunctionStringArray(TreeItem_SystemInfo) = Library.CResource.GetResource("TreeItem_SystemInfo", "", "")
            .FunctionStringArray(TreeItem_CounterInfo) = Library.CResource.GetResource("TreeItem_CounterInfo", "", "")
            .FunctionStringArray(TreeItem_AuthSetting) = Library.CResource.GetResource("TreeItem_AuthSetting", "", "")
            .FunctionStringArray(TreeItem_TrackSetting) = Library.CResource.GetResource("TreeItem_TrackSetting", "", "")
            .FunctionStringArray(TreeItem_UserSetting) = Library.CResource.GetResource("TreeItem_UserSetting", "", "")
            .FunctionStringArray(TreeItem_AddressInfo) = Library.CResource.GetResource("TreeItem_AddressInfo", "", "")
            .FunctionStringArray(TreeItem_AddressSetting) = Library.CResource.GetResource("TreeItem_AddressSetting", "", "")
            .FunctionStringArray(TreeItem_GroupSetting) = Library.CResource.GetResource("TreeItem_GroupSetting", "", "")
            .FunctionStringArray(TreeItem_ProgramKeySetting) = Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            .FunctionStringArray(TreeItem_TitleSetting) = Library.CResource.GetResource("TreeItem_TitleSetting", "", "")
            .FunctionStringArray(TreeItem_TextSetting) = Library.CResource.GetResource("TreeItem_TextSetting", "", "")
            .FunctionStringArray(TreeItem_PrefixSetting) = Library.CResource.GetResource("TreeItem_PrefixSetting", "", "")
            .FunctionStringArray(TreeItem_BoxInfo) = Library.CResource.GetResource("TreeItem_BoxInfo", "", "")
            .FunctionStringArray(TreeItem_AdminSetting) = Library.CResource.GetResource("TreeItem_AdminSetting", "", "")
            .FunctionStringArray(TreeItem_OnLineSupport) = Library.CResource.GetResource("TreeItem_OnLineSupport", "", "")
            .FunctionStringArray(TreeItem_Scan) = Library.CResource.GetResource("TreeItem_Scan", "", "")
            .FunctionStringArray(TreeItem_FaxRoot) = Library.CResource.GetResource("TreeItem_FaxRoot", "", "")
            .FunctionStringArray(TreeItem_FaxMultiLine) = Library.CResource.GetResource("TreeItem_FaxMultiLine", "", "")
            .FunctionStringArray(TreeItem_SecurityRoot) = Library.CResource.GetResource("TreeItem_SecurityRoot", "", "")
            .FunctionStringArray(TreeItem_PowerManageRoot) = Library.CResource.GetResource("TreeItem_PowerManageRoot", "", "")
            .FunctionStringArray(TreeItem_SleepSetting) = Library.CResource.GetResource("TreeItem_SleepSetting", "", "")
            .FunctionStringArray(TreeItem_WeeklySetting) = Library.CResource.GetResource("TreeItem_WeeklySetting", "", "")
            .FunctionStringArray(TreeItem_OperatingDaySetting) = Library.CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
            .FunctionStringArray(TreeItem_NetworkRoot) = Library.CResource.GetResource("TreeItem_NetworkRoot", "", "")
            .FunctionStringArray(TreeItem_Dns) = Library.CResource.GetResource("TreeItem_Dns", "", "")
            .FunctionStringArray(TreeItem_Raw) = Library.CResource.GetResource("TreeItem_Raw", "", "")
            .FunctionStringArray(TreeItem_IpFilterRoot) = Library.CResource.GetResource("TreeItem_IpFilterRoot", "", "")
            .FunctionStringArray(TreeItem_IpFilterAdmission) = Library.CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            .FunctionStringArray(TreeItem_IpFilterRejection) = Library.CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            .FunctionStringArray(TreeItem_NetWare) = Library.CResource.GetResource("TreeItem_NetWare", "", "")
            .FunctionStringArray(TreeItem_Ipp) = Library.CResource.GetResource("TreeItem_Ipp", "", "")
            .FunctionStringArray(TreeItem_Ftp) = Library.CResource.GetResource("TreeItem_Ftp", "", "")
            .FunctionStringArray(TreeItem_Snmp) = Library.CResource.GetResource("TreeItem_Snmp", "", "")
            .FunctionStringArray(TreeItem_Smb) = Library.CResource.GetResource("TreeItem_Smb", "", "")
            .FunctionStringArray(TreeItem_AppleTalk) = Library.CResource.GetResource("TreeItem_AppleTalk", "", "")
            .FunctionStringArray(TreeItem_Bonjour) = Library.CResource.GetResource("TreeItem_Bonjour", "", "")
            .FunctionStringArray(TreeItem_Ldap) = Library.CResource.GetResource("TreeItem_Ldap", "", "")
            .FunctionStringArray(TreeItem_LdapServer1) = Library.CResource.GetResource("TreeItem_LdapServer1", "", "")
            .FunctionStringArray(TreeItem_LdapServer2) = Library.CResource.GetResource("TreeItem_LdapServer2", "", "")
            .FunctionStringArray(TreeItem_LdapServer3) = Library.CResource.GetResource("TreeItem_LdapServer3", "", "")
            .FunctionStringArray(TreeItem_LdapServer4) = Library.CResource.GetResource("TreeItem_LdapServer4", "", "")
            .FunctionStringArray(TreeItem_LdapServer5) = Library.CResource.GetResource("TreeItem_LdapServer5", "", "")
            .FunctionStringArray(TreeItem_EMailSmtp) = Library.CResource.GetResource("TreeItem_EMailSmtp", "", "")
            .FunctionStringArray(TreeItem_EMailPop) = Library.CResource.GetResource("TreeItem_EMailPop", "", "")
            .FunctionStringArray(TreeItem_TcpSocket) = Library.CResource.GetResource("TreeItem_TcpSocket", "", "")
            .FunctionStringArray(TreeItem_TimeCompensation) = Library.CResource.GetResource("TreeItem_TimeCompensation", "", "")
        End With


        '-------------------------------------------------
        'Functionというテキストのある配列を宣言数する
        ReDim FunctionNodeArray(UBound(FunctionValueArray))

    End Sub
#End Region

#Region "Status to String"
    '--------------データ状態を文字列で返すよう関数を追加　2014/03/12
    Public Function GetStatusMessage(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As String
        ' NonData and any unlisted flag give an empty string, so a row with no data shows a blank
        ' status. CreateData maps to the Add label and NoEditData to the Registered label.
        Select Case objEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.CreateData
                Return myEditModeString(0)
            Case Device.Common.CEnumDefine.EEditFlag.DeleteData
                Return myEditModeString(1)
            Case Device.Common.CEnumDefine.EEditFlag.UpdateData
                Return myEditModeString(2)
            Case Device.Common.CEnumDefine.EEditFlag.NonData
                Return ""
            Case Device.Common.CEnumDefine.EEditFlag.NoEditData
                Return myEditModeString(4)
            Case Device.Common.CEnumDefine.EEditFlag.OnError
                Return myEditModeString(5)
            Case Device.Common.CEnumDefine.EEditFlag.Duplicate
                Return myEditModeString(6)
            Case Else
                Return ""
        End Select
    End Function
    '---------------------

    ''' <summary>
    ''' 製本コピー種別の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetBookCopyTypeName(ByVal strType As String) As String
        ' Unknown codes, including Nothing, fall through to Case Else and give an empty string.
        ' The other single-code lookups below follow the same pattern, except GetBoxAttribute.
        Select Case strType
            Case "Book"
                Return myBookCopyTypeNameBook
            Case "Divide"
                Return myBookCopyTypeNameDivide
            Case "FrontCover"
                Return myBookCopyTypeNameFront
            Case "FrontRearCover"
                Return myBookCopyTypeNameFrontRear
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 製本コピー綴じの文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetBookCopyBindName(ByVal strBind As String) As String
        Select Case strBind
            Case "RightBind"
                Return myBookCopyBindNameRight
            Case "LeftBind"
                Return myBookCopyBindNameLeft
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' ページコピー綴じの文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetPageCopyBindName(ByVal strBind As String) As String
        Select Case strBind
            Case "LeftBind"
                Return myPageCopyBindNameRight
            Case "RightBind"
                Return myPageCopyBindNameLeft
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 綴じ方向の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As Device.Common.CEnumDefine.SendGroupType) As String
        ' The label depends on both the direction code and the send group. Left becomes the Left
        ' label for Scan and the LeftRight label for Fax. Top becomes Top or TopBottom the same
        ' way.
        Select Case strBindDirection
            Case "Left"
                Select Case enmSendGroupType
                    'スキャンの場合
                    Case Device.Common.CEnumDefine.SendGroupType.Scan
                        Return myBindDirectionNameLeft
                    Case Device.Common.CEnumDefine.SendGroupType.Fax
                        Return myBindDirectionNameLeftRight
                End Select
            Case "Top"
                Select Case enmSendGroupType
                    'スキャンの場合
                    Case Device.Common.CEnumDefine.SendGroupType.Scan
                        Return myBindDirectionNameTop
                    Case Device.Common.CEnumDefine.SendGroupType.Fax
                        Return myBindDirectionNameTopBottom
                End Select
            Case Else
                Return ""
        End Select
        ' Reached when the direction matched but the group was neither Scan nor Fax, for example
        ' Left with DoNotCare, because the inner Select has no Case Else. The result is then an
        ' empty string.
        Return ""
    End Function

    ''' <summary>
    ''' 原稿方向の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetOrientationName(ByVal strBindDirection As String) As String
        ' The four codes Top, Bottom, Left and Right each map to their own direction label.
        Select Case strBindDirection
            Case "Top"
                Return myDirectionNameTop
            Case "Bottom"
                Return myDirectionNameBottom
            Case "Left"
                Return myDirectionNameLeft
            Case "Right"
                Return myDirectionNameRight
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' ページフォーマット設定の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String
        ' Only the codes PerPage and AllPage have labels.
        Select Case strPageFormat
            Case "PerPage"
                Return myPerPage
            Case "AllPage"
                Return myAllPage
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 両面設定の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
        ' Cover duplex takes precedence over the plain duplex flag: (True, True) and (False, True)
        ' both give the cover-duplex label. Only with cover duplex off does blnDuplex choose
        ' between both-sided and one-sided.
        If blnCoverDuplex = True Then
            Return myCoverDuplex
        End If
        If blnDuplex = True Then
            Return myBothSide
        Else
            Return myOneSide
        End If
    End Function

    ''' <summary>
    ''' 原稿サイズ混載の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String
        ' Only the codes None and MixedOrigin have labels.
        Select Case strSpecialOrigin
            Case "None"
                Return mySpecialOriginNone
            Case "MixedOrigin"
                Return mySpecialOriginMixed
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' キー検索の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetSearchKey(ByVal strSearchKey As String) As String
        ' Codes map to slots in resource order. The kana rows and Ascii use literal slots 0 to 9,
        ' while the Latin letter groups, Other, JpOther and NO_SETTING use TreeItem constants 10
        ' to 20 as plain numbers. For example, "Mno" reads TreeItem_AdminSetting, slot 14, which
        ' the constructor filled from SearchKey_Mno.
        Select Case strSearchKey
            Case "Aa"
                Return mySearchKey(0)
            Case "Ka"
                Return mySearchKey(1)
            Case "Sa"
                Return mySearchKey(2)
            Case "Ta"
                Return mySearchKey(3)
            Case "Na"
                Return mySearchKey(4)
            Case "Ha"
                Return mySearchKey(5)
            Case "Ma"
                Return mySearchKey(6)
            Case "Ya"
                Return mySearchKey(7)
            Case "RaWa"
                Return mySearchKey(8)
            Case "Ascii"
                Return mySearchKey(9)
            Case "Abc"
                Return mySearchKey(TreeItem_TitleSetting)
            Case "Def"
                Return mySearchKey(TreeItem_TextSetting)
            Case "Ghi"
                Return mySearchKey(TreeItem_PrefixSetting)
            Case "Jkl"
                Return mySearchKey(TreeItem_BoxInfo)
            Case "Mno"
                Return mySearchKey(TreeItem_AdminSetting)
            Case "Pqrs"
                Return mySearchKey(TreeItem_OnLineSupport)
            Case "Tuv"
                Return mySearchKey(TreeItem_Scan)
            Case "Wxyz"
                Return mySearchKey(TreeItem_FaxRoot)
            Case "Other"
                Return mySearchKey(TreeItem_FaxMultiLine)
            Case "JpOther"
                Return mySearchKey(TreeItem_SecurityRoot)
            Case NO_SETTING
                Return mySearchKey(TreeItem_PowerManageRoot)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 送信方法の文字列取得
    ''' </summary>
    ''' <remarks>種別[Abbr]</remarks>
    Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
        ' Speed dials always pass True for blnEntry, but GetSendModeName does not read blnEntry
        ' for the SpeedDial type.
        Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)
    End Function
    ''' <summary>
    ''' 送信方法の文字列取得
    ''' </summary>
    ''' <remarks>種別[Program]</remarks>
    Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
        ' Program keys pass their entry state, which decides the label shown for the None mode.
        Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
    End Function
    ''' <summary>
    ''' 送信方法の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, _
                                    ByVal blnEntry As Boolean) As String
        ' Only "None" depends on the entry type. A speed dial shows the not-registered label (slot
        ' 10). A program key shows the None label (slot 0) when blnEntry is True and the
        ' not-registered label otherwise.
        Select Case strSendMode
            Case "None"
                Select Case enmAbbrType
                    Case AbbrType.SpeedDial
                        Return mySendModeString(TreeItem_TitleSetting)
                    Case AbbrType.ProgramKey
                        If blnEntry = True Then
                            Return mySendModeString(0)
                        Else
                            Return mySendModeString(TreeItem_TitleSetting)
                        End If
                End Select
            Case "Email"
                Return mySendModeString(1)
            Case "Smb"
                Return mySendModeString(2)
            Case "Box"
                Return mySendModeString(3)
            Case "Ifax"
                Return mySendModeString(4)
            Case "Fax"
                Return mySendModeString(5)
            Case "Abbr"
                Return mySendModeString(6)
            Case "GroupAbbr"
                Return mySendModeString(7)
            Case "UniversalSend"
                Return mySendModeString(8)
            Case "Ftp"
                Return mySendModeString(9)
            Case "SipFax"
                Return mySendModeString(TreeItem_TextSetting)
            Case "IPAddressFax"
                Return mySendModeString(TreeItem_PrefixSetting)
            Case Else
                Return ""
        End Select
        ' Reached only when "None" arrives with an AbbrType value outside SpeedDial and
        ' ProgramKey, because that inner Select has no Case Else.
        Return ""
    End Function

    ''' <summary>
    ''' 対象機種の文字列取得
    ''' </summary>
    ''' <remarks>種別[Addressグループ設定]</remarks>
    Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String
        ' Same mapping as GetTargetModelName: Monochrome gives slot 0, Color gives slot 1,
        ' anything else an empty string.
        Select Case strDeviceType
            Case "Monochrome"
                Return myTargetModelString(0)
            Case "Color"
                Return myTargetModelString(1)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 対象機種の文字列取得
    ''' </summary>
    ''' <remarks>種別[Addressグループ設定] 以外</remarks>
    Public Function GetTargetModelName(ByVal strDeviceType As String) As String
        Select Case strDeviceType
            Case "Monochrome"
                Return myTargetModelString(0)
            Case "Color"
                Return myTargetModelString(1)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 送信区分の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetSendGroupName(ByVal strSendGroup As String) As String
        ' Codes Scan, Fax and DoNotCare map to slots 0, 1 and 2 of mySendGroupString.
        Select Case strSendGroup
            Case "Scan"
                Return mySendGroupString(0)
            Case "Fax"
                Return mySendGroupString(1)
            Case "DoNotCare"
                Return mySendGroupString(2)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 電話番号/メールアドレス/IPアドレスの文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetAddressPhone(ByVal objAddressInfo As Address.Parameter.CAddressInfo, _
                                    Optional ByVal objAbbrCollection As Address.CAbbrCollection = Nothing, _
                                    Optional ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection = Nothing) As String

        ' Chooses the address text that fits the send mode. objAddressInfo must not be Nothing.
        ' The two optional collections are used only to add names to speed-dial and group numbers.
        Select Case objAddressInfo.SendMode
                ' メールの場合
            Case "Email"
                Return objAddressInfo.EmailMode.ToInfo
                ' SMBの場合
            Case "Smb"
                Return objAddressInfo.SmbMode.Host
                ' BOXの場合
            Case "Box"
                ' A box without an ID shows only its name. Otherwise ID and name are joined with a
                ' colon, so ID "12" and name "Docs" give "12:Docs".
                If objAddressInfo.BoxMode.BoxID = "" Then
                    Return objAddressInfo.BoxMode.Name
                Else
                    Return objAddressInfo.BoxMode.BoxID & ":" & objAddressInfo.BoxMode.Name
                End If
                ' ファクスの場合
            Case "Ifax"
                Return objAddressInfo.IfaxMode.ToInfo
                ' ファクスの場合
            Case "Fax"
                Return objAddressInfo.FaxMode.PhoneNumber
                ' 短縮の場合
            Case "Abbr"
                ' The raw AbbrNo must be numeric, but the value shown and matched is DispAbbrNo. A
                ' non-numeric AbbrNo gives an empty string even when DispAbbrNo is set.
                If IsNumeric(objAddressInfo.AbbrNo) Then
                    Dim intLoopCount As Integer
                    Dim strDispAbbrNo As String
                    strDispAbbrNo = objAddressInfo.DispAbbrNo
                    If objAbbrCollection Is Nothing = False Then
                        With objAbbrCollection
                            ' Linear search for the first entry with the same display number. On a
                            ' match its name is appended, so "005" becomes "005:Sales". With no
                            ' collection or no match, the bare display number is returned.
                            For intLoopCount = 0 To .Count - 1
                                If .Item(intLoopCount).DispAbbrNo = strDispAbbrNo Then
                                    strDispAbbrNo &= ":" & .Item(intLoopCount).Name
                                    Exit For
                                End If
                            Next intLoopCount
                        End With
                    End If
                    Return strDispAbbrNo
                Else
                    Return ""
                End If
                ' グループ短縮の場合
            Case "GroupAbbr"
                ' Same pattern for group speed dials, gated on GroupAbbrNo being numeric and
                ' matched on DispGroupAbbrNo.
                If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                    Dim intLoopCount As Integer
                    Dim strDispGroupAbbrNo As String
                    strDispGroupAbbrNo = objAddressInfo.DispGroupAbbrNo
                    If objGroupAbbrCollection Is Nothing = False Then
                        With objGroupAbbrCollection
                            For intLoopCount = 0 To .Count - 1
                                If .Item(intLoopCount).DispGroupAbbrNo = strDispGroupAbbrNo Then
                                    strDispGroupAbbrNo &= ":" & .Item(intLoopCount).Name
                                    Exit For
                                End If
                            Next intLoopCount
                        End With
                    End If
                    Return strDispGroupAbbrNo
                Else
                    Return ""
                End If
            ' Universal send, None and an empty mode have no address text, so they give an empty
            ' string.
            Case "UniversalSend"
                Return ""
                ' FTPの場合
            Case "Ftp"
                Return objAddressInfo.FtpServerMode.Address
                ' 指定無しの場合
            Case "None"
                Return ""
            Case ""
                Return ""
                'SipFax モードの場合
            Case "SipFax"
                Return objAddressInfo.SipFaxMode.PhoneNumber
                'IPAddressFax モードの場合
            Case "IPAddressFax"
                Return objAddressInfo.IPAddressFaxMode.Host
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' いつも使うの文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
        ' False gives an empty string rather than a label.
        If bolWellUse = True Then
            Return myWellUse
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' 全許可の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetAllEnabledMessage() As String
        ' Returns the same cached label the permission lists use when everything is granted.
        Return myAllEnabled
    End Function

    ''' <summary>
    ''' トラック許可出力の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetTrackPrintEnabled(ByVal objTrackSetting As UserAuth.Parameter.CTrackSetting) As String

        Dim strWork As String = ""

        With objTrackSetting

            'カラー＆白黒＆カラー送信の場合、'全許可'と表示する
            If (.ColorPrint.IsPrint And .BwPrint.IsPrint And .ColorSend.IsSend) = True Then
                ' When all three permissions are on, the single all-enabled label replaces the
                ' list. strWork is still empty here, so the result is exactly myAllEnabled.
                strWork = strWork & myAllEnabled
                Return strWork

                'すべての機能が許可出力ではない
            Else
                'カラー印刷?
                If objTrackSetting.ColorPrint.IsPrint = True Then
                    ' Otherwise the granted permissions are joined with ", " in the fixed order
                    ' color print, black-and-white print, color send. Color print plus color send
                    ' gives "<color print>, <color send>", and nothing granted gives an empty
                    ' string.
                    strWork = strWork & myColorPrint
                End If

                'Ｂ／Ｗ印刷?
                If objTrackSetting.BwPrint.IsPrint = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myBwPrint
                End If

                If objTrackSetting.ColorSend.IsSend = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myColorSend

                End If
            End If

            Return strWork
        End With
    End Function

    ''' <summary>
    ''' ユーザー許可出力の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As UserAuth.Parameter.CAuthUserSetting) As String

        Dim strWork As String = ""

        With objAuthUserSetting

            'カラー＆白黒印刷、すべての機能がONの場合、'全許可'と表示する
            If ((.ColorPrint.IsPrint And .BwPrint.IsPrint) = True) _
            And ((.FunctionLimit.IsEnableCopy And .FunctionLimit.IsEnableScan And .FunctionLimit.IsEnableFaxSend And .FunctionLimit.IsEnableBox And .FunctionLimit.IsEnablePrint And .FunctionLimit.IsEnablePrintSend) = True) _
            And .ColorSend.IsSend = True Then

                ' All nine permissions must be on for the all-enabled label. And on Booleans does
                ' not short-circuit, so every property in the condition is read even after one is
                ' False.
                strWork = strWork & myAllEnabled
                Return strWork

                'すべての機能が許可出力ではない
            Else
                'カラー印刷?
                If .ColorPrint.IsPrint = True Then
                    ' Order: color print, black-and-white print, copy, scan, fax send, box, print,
                    ' print send, color send. The ", " separator is added only once something is
                    ' already in strWork, so there is no leading or trailing comma.
                    strWork = strWork & myColorPrint
                End If

                'Ｂ／Ｗ印刷?
                If .BwPrint.IsPrint = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myBwPrint
                End If

                'コピー許可?
                If .FunctionLimit.IsEnableCopy = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myEnableCopy
                End If

                'スキャン許可?
                If .FunctionLimit.IsEnableScan = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myEnableScan
                End If

                'ファクス送信許可?
                If .FunctionLimit.IsEnableFaxSend = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myEnableFaxSend
                End If

                'ボックス許可?
                If .FunctionLimit.IsEnableBox = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myEnableBox
                End If

                'プリント許可?
                If .FunctionLimit.IsEnablePrint = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myEnablePrint
                End If

                'プリント送信許可?
                If .FunctionLimit.IsEnablePrintSend = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myEnablePrintSend
                End If

                'カラー送信許可?
                If .ColorSend.IsSend = True Then
                    If strWork <> "" Then
                        strWork = strWork & ", "
                    End If
                    strWork = strWork & myColorSend
                End If
            End If

            Return strWork
        End With
    End Function

    ''' <summary>
    ''' 枚数制限の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetLimitManage(ByVal objTotalPrint As UserAuth.Parameter.CTotalPrint, ByVal objColorPrint As UserAuth.Parameter.CColorPrint, ByVal objBwPrint As UserAuth.Parameter.CBwPrint) As String

        Dim strWork As String = ""
        'トータルONの場合
        If objTotalPrint.IsLimitOn = True Then
            ' A total limit hides the per-color limits. Total on with limit 1000 gives "<total
            ' label>:1000" whatever the color settings are.
            strWork = strWork & myTotalLimit & ":" & objTotalPrint.Limit.ToString()
        Else
            'カラー印刷制限ON?
            If objColorPrint.IsLimitOn = True Then
                ' Without a total limit, each enabled per-color limit is listed, color first.
                ' Color 100 and black-and-white 500 give "<color label>:100, <bw label>:500", and
                ' no enabled limits give an empty string.
                strWork = strWork & myColorLimit & ":" & objColorPrint.Limit.ToString()
            End If

            'Ｂ／Ｗ印刷制限ON?
            If objBwPrint.IsLimitOn = True Then
                If strWork <> "" Then
                    strWork = strWork & ", "
                End If
                strWork = strWork & myBwLimit & ":" & objBwPrint.Limit.ToString()
            End If
        End If

        Return strWork

    End Function

    ''' <summary>
    ''' カウンター制限の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String
        Dim strReturn As String = ""
        ' The counter always comes first, followed by " / " and then either the limit or the
        ' no-limit label. Counter "1200" with limit "5000" gives "1200 / 5000"; with the limit off
        ' it gives "1200 / " plus the no-limit label.
        strReturn &= strCounter & " / "

        If blnLimitOn = True Then
            strReturn &= strLimit
        Else
            strReturn &= myNoLimitSetting
        End If

        Return strReturn

    End Function

    ''' <summary>
    ''' 設定しない状態の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetNoSettingMessage() As String
        ' Cached No_Setting label, the same text for every caller.
        Return myNoSetting
    End Function

    ''' <summary>
    ''' Filled in the constructor from the StartRunning resource.
    ''' </summary>
    Private myStartRunning As String
    ''' <summary>
    '''  即時実行
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetStartRunningMessage() As String
        Return myStartRunning
    End Function

    ''' <summary>
    ''' 機能有効の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
        ' False gives an empty string, not a disabled label.
        If blnFunctionEnabled = True Then
            Return myFunctionEnabled
        End If
        Return ""
    End Function

    ''' <summary>
    ''' ボックス属性の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetBoxAttribute(ByVal strAttribute As String) As String
        ' Unlike the other lookups, any code other than Public or Private, including an empty one,
        ' yields the private-and-public label rather than an empty string.
        Select Case strAttribute
            Case "Public"
                Return myBoxAttributePublic
            Case "Private"
                Return myBoxAttributePrivate
            Case Else
                Return myBoxAttributePrivateAndPublic
        End Select
    End Function

    ''' <summary>
    ''' ボックス種別の文字列取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetBoxType(ByVal strBoxType As String) As String
        ' Codes User, Relay and BulletinBoard have labels; anything else gives an empty string.
        Select Case strBoxType
            Case "User"
                Return myBoxTypeUser
            Case "Relay"
                Return myBoxTypeRelay
            Case "BulletinBoard"
                Return myBoxTypeBulletinBoard
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 機能ONの文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MsgFuncON() As String
        Get
            ' The Msg properties and the message properties below each return one label cached by
            ' the constructor.
            Return myFunctionOn
        End Get
    End Property

    ''' <summary>
    ''' 機能OFFの文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MsgFuncOFF() As String
        Get
            Return myFunctionOff
        End Get
    End Property

    ''' <summary>
    ''' 機能Autoの文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MsgFuncAUTO() As String
        Get
            Return myFunctionAuto
        End Get
    End Property

    ''' <summary>
    ''' 機能未設定の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MsgFuncNoSetting() As String
        Get
            Return myFunctionNoSetting
        End Get
    End Property

    ''' <summary>
    ''' 機能設定の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MsgFuncSetting() As String
        Get
            Return myFunctionSetting
        End Get
    End Property

    ''' <summary>
    ''' 有効の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnabledMessage() As String
        Get
            Return myEnabledMessage
        End Get
    End Property

#Region "AdminScan"
    ''' <summary>
    ''' 無効の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DisabledMessage() As String
        Get
            Return myDisabledMessage
        End Get
    End Property
#End Region

    ''' <summary>
    ''' 'Onの文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property OnMessage() As String
        Get
            Return myOnMessage
        End Get
    End Property

#Region "AdminScan"
    ''' <summary>
    ''' 'Offの文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property OffMessage() As String
        Get
            Return myOffMessage
        End Get
    End Property
#End Region

    ''' <summary>
    ''' 接続有効の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ConnectEnabledMessage() As String
        Get
            Return myConnectEnabled
        End Get
    End Property

    ''' <summary>
    ''' 接続無効の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ConnectDisabledMessage() As String
        Get
            Return myConnectDisabled
        End Get
    End Property

    ''' <summary>
    ''' ManageOn
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ManageOnMessage() As String
        Get
            Return myManageOn
        End Get
    End Property

    ''' <summary>
    ''' ManageOff
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ManageOffMessage() As String
        Get
            Return myManageOff
        End Get
    End Property

    ''' <summary>
    ''' 使用するの文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DoUseMessage() As String
        Get
            Return myDoUseMessage
        End Get
    End Property

    ''' <summary>
    ''' 使用しないの文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DoNotUseMessage() As String
        Get
            Return myDoNotUseMessage
        End Get
    End Property

    ''' <summary>
    ''' パスワード使用の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PasswordEnableMessage() As String
        Get
            Return myEnablePassword
        End Get
    End Property

    ''' <summary>
    ''' パスワード不使用の文字列取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PasswordDisableMessage() As String
        Get
            Return myDisablePassword
        End Get
    End Property

    ''' <summary>
    ''' ListViewの幅を可変に設定するメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstListView As ListView)
        Dim intLoopCount As Integer
        ' The width available to columns is the control's width less SCROLLBAR_WIDTH, so a
        ' 500-pixel list leaves 478.
        Dim dblListViewsWidth As Double = lstListView.Size.Width - SCROLLBAR_WIDTH
        Dim intWidthChangeIndex As Integer = -1
        Dim intWidthTotal As Integer = 0
        Dim intColumnWidth() As Integer
        With lstListView
            ' A list view with no columns is left untouched, whatever the collection holds.
            If .Columns.Count > 0 Then
                ' One width per actual ListView column. Slots with no visible collection entry
                ' stay 0. The collection must not hold more visible entries than the ListView has
                ' columns, or the writes below go out of range.
                ReDim intColumnWidth(.Columns.Count - 1)
                ' 前にコラム幅変更
                Dim iVisibleColumCount As Integer
                iVisibleColumCount = 0
                ' Visible entries are numbered in collection order. A negative ColumnWidth marks
                ' the column that absorbs the leftover width; if several are negative, the last
                ' one takes it and the earlier ones keep width 0.
                For intLoopCount = 0 To objListColumnCollection.Count - 1
                    With objListColumnCollection.Item(intLoopCount)
                        If .ColumnVisible = True Then
                            If .ColumnWidth < 0 Then
                                intWidthChangeIndex = iVisibleColumCount
                            Else
                                intColumnWidth(iVisibleColumCount) = .ColumnWidth
                                intWidthTotal += .ColumnWidth
                            End If
                            iVisibleColumCount = iVisibleColumCount + 1
                        End If
                    End With
                Next intLoopCount
                If intWidthChangeIndex <> -1 Then
                    ' The flexible width is the available width minus all fixed visible widths:
                    ' 478 - (100 + 150) = 228. With fixed widths totalling 450 it would be 28,
                    ' which the next test raises to the 70-pixel minimum.
                    intColumnWidth(intWidthChangeIndex) = CInt(dblListViewsWidth) - intWidthTotal
                    If intColumnWidth(intWidthChangeIndex) <= 70 Then
                        intColumnWidth(intWidthChangeIndex) = 70
                    End If
                End If

                ' Widths are applied by position, so the k-th visible collection entry sizes the
                ' k-th ListView column.
                For intLoopCount = 0 To UBound(intColumnWidth)
                    .Columns.Item(intLoopCount).Width = intColumnWidth(intLoopCount)
                Next intLoopCount
                Erase intColumnWidth
            End If
        End With
    End Sub

    ''' <summary>
    ''' コラム位置を取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
        ' Returns a collection index, not a position among visible columns.
        Return GetColumn(iPos, objListColumnCollection)
    End Function

    ''' <summary>
    ''' コラム位置を取得(Koko_Start [ListView順番に不正ならず])
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
        ' Starts at -1, which is returned when no visible entry has ItemNo equal to iPos. Hidden
        ' entries are skipped but still count toward the returned index, so with entry 0 hidden
        ' and entry 1 matching, the result is 1.
        GetColumn = -1
        For intLoopCount As Integer = 0 To objListColumnCollection.Count - 1
            If objListColumnCollection.Item(intLoopCount).ColumnVisible = True Then
                If objListColumnCollection.Item(intLoopCount).ItemNo = iPos Then
                    GetColumn = intLoopCount
                    Exit For
                End If
            End If
        Next intLoopCount
    End Function

    ''' <summary>
    ''' Both flag arrays share the same bounds, so the UBound of one drives the reset of both.
    ''' </summary>
    Private Sub ClearUpdateCounter()
        Dim intLoop As Integer

        For intLoop = 0 To UBound(myIsErrorNode)
            myIsErrorNode(intLoop) = False
            myIsEditedNode(intLoop) = False
        Next

    End Sub

    ''' <summary>
    ''' Treeの状態を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateTree(ByVal objDevice As CDevice, _
                            Optional ByVal blnUpdateTrackList As Boolean = False, _
                            Optional ByVal blnUpdateUserList As Boolean = False)

        ' Every flag starts False on each pass. The Check methods only ever set flags to True, so
        ' without this reset a corrected error would still block writing.
        ClearUpdateCounter()

        '認証設定の状態更新
        UpdateAuthTree(objDevice)

        '端末情報を読み出して設定をおろしてきた時にアドレス帳のコンボボックスの値が喪失してしまうため
        ' アドレス帳設定の状態更新
        UpdateAddressTree(objDevice)

        '----上段のパラメータ設定値から、アドレス帳情報を読み出して、表示する。

        If myAbstractMfpView(TreeItem_AddressInfo) IsNot Nothing Then
            ' The address-info view, when it exists, is redrawn on every call. The track and user
            ' lists are redrawn only when the matching optional argument is True.
            DirectCast(myAbstractMfpView(TreeItem_AddressInfo), MdiChild.AddressSetting.MfpAddressInfo).DispData()
        End If

        'トラック管理一覧再表示
        If blnUpdateTrackList = True AndAlso (myAbstractMfpView(TreeItem_TrackSetting) Is Nothing = False) Then
            DirectCast(myAbstractMfpView(TreeItem_TrackSetting), MdiChild.AuthSetting.MfpTrackSetting).DispListView()
        End If

        'ユーザー管理一覧再表示
        If blnUpdateUserList = True AndAlso (myAbstractMfpView(TreeItem_UserSetting) Is Nothing = False) Then
            DirectCast(myAbstractMfpView(TreeItem_UserSetting), MdiChild.AuthSetting.MfpUserSetting).DispListView()
        End If

        ' Left at its default until UpdateAdminTree writes it back through ByRef. When the Admin
        ' function is not marked for loading, it is forced to NoEditData, so the administrator
        ' branch counts as neither edited nor in error.
        Dim enmAdminType As Device.Common.CEnumDefine.EEditFlag
        ' The administrator branch is recomputed only when the load configuration marks the Admin
        ' function for loading. Otherwise its nodes keep their previous text and style.
        If myDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Admin).DoLoad = True Then
            UpdateAdminTree(enmAdminType)
        Else
            enmAdminType = Device.Common.CEnumDefine.EEditFlag.NoEditData
        End If

        ' Menu enablement on the view is refreshed before the write-button decision below.
        myFDeviceView.SetMenuEnabled()

        ' The administrator root's combined flag becomes the two cached properties. UpdateData
        ' makes AdminSettingOnEdited True, and Duplicate makes AdminSettingOnError True.
        myAdminSettingEdited = IsAdminSettingEdited(enmAdminType)
        myAdminSettingOnError = IsAdminSettingError(enmAdminType)

#Region "UpdateWriteButtonEnable"
        'Enable設定
        If IsAuthSettingError() Or IsAddressSettingError() Or myAdminSettingOnError = True Then
            ' An error in authentication, address book or administrator settings disables writing
            ' even when other branches are edited. Writing is enabled only with at least one edit
            ' and no errors anywhere.
            SetEnabledWriteButton(False)
        Else
            If IsAuthSettingEdited() Or IsAddressSettingEdited() Or myAdminSettingEdited = True Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If
        End If
#End Region
    End Sub

    Private Sub UpdateAdminTree(ByRef enmParentEditFlag As Device.Common.CEnumDefine.EEditFlag)

        ' One flag per function slot, 0 to 46. Arrays are reference types, so UpdateAdminNode
        ' fills this same array even though it is passed ByVal.
        Dim enmEditFlag() As Device.Common.CEnumDefine.EEditFlag = New Device.Common.CEnumDefine.EEditFlag(UBound(FunctionValueArray)) {}

        Dim intItem As Integer

        'GUI未生成部分を設定
        UpdateAdminNode(enmEditFlag)

        '子を元に色を変更する
        For intItem = 0 To UBound(FunctionValueArray)
            '確定「NonData」はスルー
            If enmEditFlag(intItem) <> Device.Common.CEnumDefine.EEditFlag.NonData Then
                ' Only slots that have a flag and a stored TreeNode start a walk. Each walk climbs
                ' every ancestor, so a deeply nested child's state reaches the root directly,
                ' without waiting for its parent's own turn.
                If FunctionNodeArray(intItem) Is Nothing = False Then
                    Dim parent As TreeNode = FunctionNodeArray(intItem).Parent
                    Do Until parent Is Nothing
                        ' Each ancestor's Tag must hold its FunctionTreeNodeType. An ancestor
                        ' whose kind is not found in FunctionValueArray gives -1 and is skipped,
                        ' and the walk continues upward.
                        Dim indexOfParent As Integer = NodeToIndex(CType(parent.Tag, CR1Ph30PluginTypes.FunctionTreeNodeType))
                        If indexOfParent <> -1 Then
                            ' An OnError parent stays OnError. An UpdateData parent becomes
                            ' OnError only for an OnError child. A NoEditData parent takes its
                            ' child's OnError or UpdateData. Other parent flags, and child flags
                            ' such as Duplicate or CreateData, change nothing. An OnError child
                            ' under two NoEditData ancestors turns both into OnError.
                            Select Case enmEditFlag(indexOfParent)
                                Case Device.Common.CEnumDefine.EEditFlag.OnError '親がエラーなら何もしない
                                Case Device.Common.CEnumDefine.EEditFlag.UpdateData
                                    Select Case enmEditFlag(intItem)
                                        Case Device.Common.CEnumDefine.EEditFlag.OnError
                                            enmEditFlag(indexOfParent) = Device.Common.CEnumDefine.EEditFlag.OnError
                                    End Select
                                Case Device.Common.CEnumDefine.EEditFlag.NoEditData
                                    Select Case enmEditFlag(intItem)
                                        Case Device.Common.CEnumDefine.EEditFlag.OnError
                                            enmEditFlag(indexOfParent) = Device.Common.CEnumDefine.EEditFlag.OnError
                                        Case Device.Common.CEnumDefine.EEditFlag.UpdateData
                                            enmEditFlag(indexOfParent) = Device.Common.CEnumDefine.EEditFlag.UpdateData
                                    End Select
                            End Select
                        End If
                        parent = parent.Parent
                    Loop
                End If

            End If
        Next

        ' Only NoEditData, UpdateData and OnError restyle a node. Slots with any other flag, such
        ' as Duplicate, keep their current text and font.
        For intItem = 0 To UBound(FunctionValueArray)
            If enmEditFlag(intItem) <> Device.Common.CEnumDefine.EEditFlag.NonData Then
                Select Case enmEditFlag(intItem)
                    Case Device.Common.CEnumDefine.EEditFlag.NoEditData
                        SetNodeText(NodeType.Normal, intItem)
                    Case Device.Common.CEnumDefine.EEditFlag.UpdateData
                        SetNodeText(NodeType.Edited, intItem)
                    Case Device.Common.CEnumDefine.EEditFlag.OnError
                        SetNodeText(NodeType.OnError, intItem)
                End Select
            End If

        Next intItem

        ' The administrator root's flag after propagation is handed back to UpdateTree. Its node
        ' must already be stored, because its Tag is read here without a Nothing check.
        enmParentEditFlag = enmEditFlag(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, CR1Ph30PluginTypes.FunctionTreeNodeType)))

        '１つのコントロールだけ初期化ののち処理をかけたいのでAccessSideで制御
        '省電力
        If myAbstractMfpView(TreeItem_PowerManageRoot) Is Nothing = False Then
            ' These two views run ReviewSubItem again after all node texts are set. Any value it
            ' returns is discarded here.
            DirectCast(myAbstractMfpView(TreeItem_PowerManageRoot), MdiChild.AdminSetting.MfpPawerManageInfo).ReviewSubItem()
        End If
        'IP通信制限設定
        If myAbstractMfpView(TreeItem_IpFilterRoot) Is Nothing = False Then
            DirectCast(myAbstractMfpView(TreeItem_IpFilterRoot), MdiChild.AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
        End If
    End Sub

    ''' <summary>
    ''' GUI未生成部分を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateAdminNode(ByVal enmEditFlag() As Device.Common.CEnumDefine.EEditFlag)
        Dim intItem As Integer
        Dim enmFunctionItem As CR1Ph30PluginTypes.FunctionTreeNodeType
        For intItem = 0 To UBound(FunctionValueArray)
            ' Every slot is reset to NonData first. Device, authentication, address-book and box
            ' slots therefore stay NonData and are ignored by UpdateAdminTree.
            enmEditFlag(intItem) = Device.Common.CEnumDefine.EEditFlag.NonData
            enmFunctionItem = FunctionValueArray(intItem)

            Select Case enmFunctionItem

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRootType
                    ' Pattern for each administrator kind: a created view reports its own state
                    ' through ReviewSubItem; otherwise the flag stored in myAdminErrorList for
                    ' that kind is used.
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.MfpAdminSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.MfpOnlineSupportSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                    'スキャン設定
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminScanType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.MfpScannerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxRootType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.MfpFaxSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Fax.MfpMultiLineSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        ' For the root kinds, ReviewSubItem is called only for its effect on the
                        ' view. The slot always starts as NoEditData, and its final state comes
                        ' from propagation in UpdateAdminTree.
                        CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.MfpSecurityInfo).ReviewSubItem()
                    End If
                    enmEditFlag(intItem) = Device.Common.CEnumDefine.EEditFlag.NoEditData
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        DirectCast(myAbstractMfpView(intItem), MdiChild.AdminSetting.MfpPawerManageInfo).ReviewSubItem()
                    End If
                    enmEditFlag(intItem) = Device.Common.CEnumDefine.EEditFlag.NoEditData
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.PowerManage.MfpSleepSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.PowerManage.MfpWeeklyTimerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.PowerManage.MfpRunSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        ' Another root kind handled the same way: the view is reviewed if present,
                        ' and the slot is fixed at NoEditData.
                        CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.MfpNetworkInfo).ReviewSubItem()
                    End If
                    enmEditFlag(intItem) = Device.Common.CEnumDefine.EEditFlag.NoEditData
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminDnsType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpDnsSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRawType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpRawSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
                    End If
                    enmEditFlag(intItem) = Device.Common.CEnumDefine.EEditFlag.NoEditData
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminNetWareType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpNetwereSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIppType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpIppSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFtpType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpFtpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSnmpType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpSnmpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSmbType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpSmbSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpAppleTalkSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminBonjourType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpBonjourSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpLdapSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        ' All five LDAP server slots cast to the same view class; only the slot
                        ' index tells them apart.
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpEmailSmtpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminEMailPopType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpEmailPopSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpTcpSocketSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    If myAbstractMfpView(intItem) Is Nothing = False Then
                        enmEditFlag(intItem) = CType(myAbstractMfpView(intItem), MdiChild.AdminSetting.Network.MfpTimeCompensationSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intItem) = myAdminErrorList.GetEditFlag(enmFunctionItem)
                    End If
            End Select
        Next intItem
    End Sub

    ''' <summary>
    ''' 検索文字列から該当するFunctionItemのインデックス取得
    ''' </summary>
    ''' <returns>該当インデックス（該当が無ければ-1を返す）</returns>
    ''' <remarks></remarks>
    Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CR1Ph30PluginTypes.FunctionTreeNodeType) As Integer
        Dim intFunctionItem As Integer

        ' Linear search returning the first slot whose kind matches, or -1 when none does. For a
        ' kind assigned in CreateParameter, the result is that kind's TreeItem index.
        Dim foundIndex As Integer = -1

        For intFunctionItem = 0 To UBound(FunctionValueArray)
            If FunctionValueArray(intFunctionItem) = enmFunctionTreeNodeType Then
                foundIndex = intFunctionItem
                Exit For
            End If
        Next intFunctionItem
        Return foundIndex
    End Function

#Region "Tree状態更新"
#Region " 機能設定 Tree状態更新"
    ''' <summary>
    ''' 認証設定親ノードの状態の更新します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateAuthTree(ByVal objDevice As CDevice)
        ' Any exception inside is swallowed. The remaining checks are then skipped and the parent
        ' node's text is left unchanged, and UpdateTree continues with whatever flags were already
        ' set.
        Try
            With objDevice
                CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)
                CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)
                CheckUserUpdate(.DeviceData.Authentication.UserCollection)
            End With
            ' The parent node shows an error if any of its three slots has one, else edited if any
            ' is edited, else normal.
            If IsAuthSettingError() Then
                SetNodeText(NodeType.OnError, TreeItem_AuthSetting)
            ElseIf IsAuthSettingEdited() Then
                SetNodeText(NodeType.Edited, TreeItem_AuthSetting)
            Else
                SetNodeText(NodeType.Normal, TreeItem_AuthSetting)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 認証設定ノードのエラーチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAuthSettingError() As Boolean
        ' Or on Booleans evaluates all three. The result covers the authentication node and its
        ' track and user children.
        Return (myIsErrorNode(TreeItem_AuthSetting) Or myIsErrorNode(TreeItem_TrackSetting) Or myIsErrorNode(TreeItem_UserSetting))
    End Function

    ''' <summary>
    ''' 認証設定ノードの更新チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAuthSettingEdited() As Boolean
        Return (myIsEditedNode(TreeItem_AuthSetting) Or myIsEditedNode(TreeItem_TrackSetting) Or myIsEditedNode(TreeItem_UserSetting))
    End Function
    ''' <summary>
    ''' 認証設定関連の更新状態チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As UserAuth.CAuthSetting)
        ' Only flags are set here; UpdateAuthTree sets the authentication node's text after the
        ' children are checked. Error is tested first, so a setting with an error is never also
        ' flagged edited.
        If Utility.CAuthSetting.IsError(objAuthSetting) = True Then
            myIsErrorNode(TreeItem_AuthSetting) = True
        ElseIf Utility.CAuthSetting.IsEdited(objAuthSetting) = True Then
            myIsEditedNode(TreeItem_AuthSetting) = True
        End If
    End Sub
    ''' <summary>
    ''' トラック状態チェック
    ''' </summary>
    ''' <remarks>Tree表示の更新を行う</remarks>
    Private Sub CheckTrackUpdate(ByVal objTrackCollection As UserAuth.CTrackInfoCollection)
        ' Restyles the track node and flags it. A clean collection sets no flag and relies on
        ' ClearUpdateCounter having reset it.
        Dim intItem As Integer = TreeItem_TrackSetting

        If Utility.CTrack.IsError(objTrackCollection) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CTrack.IsEdited(objTrackCollection) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If
    End Sub
    ''' <summary>
    ''' ユーザ状態チェック
    ''' </summary>
    ''' <remarks>Tree表示の更新を行う</remarks>
    Private Sub CheckUserUpdate(ByVal objUserCollection As UserAuth.CUserInfoCollection)
        ' Same pattern as CheckTrackUpdate, applied to the user node and the user collection.
        Dim intItem As Integer = TreeItem_UserSetting
        If Utility.CUser.IsError(objUserCollection) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CUser.IsEdited(objUserCollection) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If

    End Sub
#End Region

#Region " アドレス帳設定 Tree状態更新 "
    ''' <summary>
    ''' アドレス帳関連の状態一覧を取得する
    ''' </summary>
    ''' <param name="objDevice"></param>
    ''' <remarks></remarks>
    Private Sub UpdateAddressTree(ByVal objDevice As CDevice)
        Try
            With objDevice
                ' Speed dials, groups and program keys come from the address data. Subject,
                ' content and prefix/suffix lists come from the scan section of the permanent
                ' administrator settings.
                CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)
                CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)
                CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)
                ' Subject and content edits are judged by comparing DeviceData's permanent
                ' settings with those in DeviceDataB02. Their errors are judged from the lists
                ' alone.
                CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, _
                                    .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                    .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, _
                                    .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                    .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)
            End With

            ' The address-info parent is styled from its six children: any error wins, then any
            ' edit, else normal.
            If IsAddressSettingError() Then
                SetNodeText(NodeType.OnError, TreeItem_AddressInfo)
            ElseIf IsAddressSettingEdited() Then
                SetNodeText(NodeType.Edited, TreeItem_AddressInfo)
            Else
                SetNodeText(NodeType.Normal, TreeItem_AddressInfo)
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' アドレス設定の親ノードのエラーチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAddressSettingError() As Boolean
        Return (myIsErrorNode(TreeItem_AddressSetting) Or myIsErrorNode(TreeItem_GroupSetting) Or _
                myIsErrorNode(TreeItem_ProgramKeySetting) Or myIsErrorNode(TreeItem_TitleSetting) Or _
                myIsErrorNode(TreeItem_TextSetting) Or myIsErrorNode(TreeItem_PrefixSetting))
    End Function

    ''' <summary>
    ''' アドレス設定の親ノードの更新チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAddressSettingEdited() As Boolean
        Return (myIsEditedNode(TreeItem_AddressSetting) Or myIsEditedNode(TreeItem_GroupSetting) Or _
                myIsEditedNode(TreeItem_ProgramKeySetting) Or myIsEditedNode(TreeItem_TitleSetting) Or _
                myIsEditedNode(TreeItem_TextSetting) Or myIsEditedNode(TreeItem_PrefixSetting))
    End Function

#End Region

#End Region

    ''' <summary>
    ''' 管理者設定の状態の入力項目の入力状態を参照してセットします
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAdminSettingError(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
        ' Duplicate counts as an error here, so a duplicated administrator entry blocks writing
        ' just as OnError does.
        Select Case enmEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.Duplicate
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' 管理者設定の状態の入力項目の更新状態を参照してセットします
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAdminSettingEdited(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean

        ' Create, update and delete all count as edits. NoEditData, NonData and the error states
        ' do not.
        Select Case enmEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.CreateData, Device.Common.CEnumDefine.EEditFlag.UpdateData, Device.Common.CEnumDefine.EEditFlag.DeleteData
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' アドレス帳(キー短縮)の状態チェック
    ''' </summary>
    ''' <param name="objAbbrCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection)
        ' Slot TreeItem_AddressSetting holds the speed-dial node (AddressSpeedDialType in
        ' CreateParameter).
        Dim intItem As Integer = TreeItem_AddressSetting
        If Utility.CAbbr.IsError(objAbbrCollection) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CAbbr.IsEdited(objAbbrCollection) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If
    End Sub
    ''' <summary>
    ''' アドレス帳(グループ短縮)の状態チェック
    ''' </summary>
    ''' <param name="objGroupAbbrCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection)
        ' Slot TreeItem_GroupSetting holds the group speed-dial node; the check follows the same
        ' order, error first.
        Dim intItem As Integer = TreeItem_GroupSetting
        If Utility.CGroupAbbr.IsError(objGroupAbbrCollection) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If

    End Sub
    ''' <summary>
    ''' アドレス帳(プログラムキー)の状態チェック
    ''' </summary>
    ''' <param name="objProgramKeyCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection)
        ' Slot TreeItem_ProgramKeySetting holds the program-key node; the check follows the same
        ' order, error first.
        Dim intItem As Integer = TreeItem_ProgramKeySetting

        If Utility.CProgramKey.IsError(objProgramKeyCollection) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True

        ElseIf Utility.CProgramKey.IsEdited(objProgramKeyCollection) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If
    End Sub
    ''' <summary>
    ''' アドレス帳(件名)の状態チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, _
                                        ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                                        ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
        ' Slot TreeItem_TitleSetting holds the subject node (AddressTitleType).
        Dim intItem As Integer = TreeItem_TitleSetting
        If Utility.CSubjectContent.IsSubjectError(objSubjectSettingList) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If
    End Sub
    ''' <summary>
    ''' アドレス帳(本文)の状態チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckContentUpdate(ByVal objContentSettingList As Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, _
                                        ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                                        ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
        ' Slot TreeItem_TextSetting holds the content node (AddressTextType).
        Dim intItem As Integer = TreeItem_TextSetting
        If Utility.CSubjectContent.IsContentError(objContentSettingList) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If
    End Sub
    ''' <summary>
    ''' アドレス帳(接頭/接尾)の状態チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, _
                                            ByVal objSuffixSettingCollection As Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)

        Dim intItem As Integer = TreeItem_PrefixSetting

        ' Checks run in the order prefix error, prefix edit, suffix error, suffix edit, and stop
        ' at the first hit. An edited prefix list with an erroneous suffix list therefore shows
        ' Edited and sets only the edited flag.
        If Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        ElseIf Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
            SetNodeText(NodeType.OnError, intItem)
            myIsErrorNode(intItem) = True
        ElseIf Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
            SetNodeText(NodeType.Edited, intItem)
            myIsEditedNode(intItem) = True
        Else
            SetNodeText(NodeType.Normal, intItem)
        End If
    End Sub


    ''' <summary>
    ''' Treeの状態更新を行なう
    ''' </summary>
    ''' <param name="enmNodeType">ノード状態</param>
    ''' <remarks></remarks>
    Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)
        Dim nodeFont As Font = Nothing

        If FunctionNodeArray(intFunctionItem) Is Nothing Then
            '初期化されていない場合（AcrossPageChangeで初期化される前に呼ばれてしまった）
            Return
        End If

        ' Always starts from the base label, so repeated calls never stack suffixes.
        Dim nodeText As String = FunctionStringArray(intFunctionItem)
        With FunctionNodeArray(intFunctionItem)
            Select Case enmNodeType
                '編集/エラーともに無い場合
                Case NodeType.Normal
                    nodeText = nodeText
                    nodeFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Regular)

                    '編集ありの場合
                Case NodeType.Edited
                    ' The label gets the suffix in parentheses and is then padded with as many
                    ' spaces as its new length, doubling it. A 3-character label with a
                    ' 6-character suffix gives 11 characters, plus 11 spaces, 22 in all.
                    nodeText = nodeText & "(" & myEditedResource & ")"
                    nodeText = nodeText & Space(Len(nodeText))
                    nodeFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Bold)

                    '入力エラー有りの場合
                Case NodeType.OnError
                    nodeText = nodeText & "(" & myErrorResource & ")"
                    nodeText = nodeText & Space(Len(nodeText))
                    ' Errors use bold italic, edits bold and normal nodes regular. All three keep
                    ' the current node font's name and size.
                    nodeFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Bold Or FontStyle.Italic)

            End Select
            ' The new font is applied only when the node already has its own NodeFont, but the
            ' text is always replaced.
            If .NodeFont Is Nothing = False Then .NodeFont = nodeFont
            .Text = nodeText
        End With
    End Sub

    Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, _
                                     ByVal objDeviceInfo As CDevice, _
                                     Optional ByVal objProgramKey As Device.Address.CProgramKey = Nothing) As Boolean
        ' A DoNotCare group accepts any mode before the mode is examined.
        Select Case strSendGroup
            Case "DoNotCare"
                Return (True)
        End Select

        ' Each mode defers to its support check. A mode not listed, such as UniversalSend, leaves
        ' the function without a Return, so it yields False, the Boolean default.
        Select Case strSendMode
            Case "Email"
                Return (IsSupportEmail(objDeviceInfo))
            Case "Ftp"
                Return (IsSupportFtp(objDeviceInfo, strSendGroup))
            Case "Smb"
                Return (IsSupportSmb(objDeviceInfo, strSendGroup))
            Case "Fax"
                Return (IsSupportFax(objDeviceInfo, strSendGroup))
            Case "Box"
                Return (IsSupportBox(objDeviceInfo))
            Case "Ifax"
                Return (IsSupportIfax(objDeviceInfo))
            Case "SipFax"
                Return (IsSupportSipFax(objDeviceInfo))
            Case "IPAddressFax"
                Return (IsSupportIPAddressFax(objDeviceInfo))
            Case "BoxFiery"
                Return (IsSupportBoxFiery(objDeviceInfo))
            Case "BoxBody"
                Return (IsSupportBoxBody(objDeviceInfo))
            Case "None"
                Return (True)
            Case "Abbr"
                ' Abbr and GroupAbbr need the program key that refers to them; the other modes
                ' ignore it.
                Return (IsSupportAbbr(objProgramKey, objDeviceInfo))
            Case "GroupAbbr"
                Return (IsSupportGroup(objProgramKey, objDeviceInfo))
        End Select
    End Function

    Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
        Select Case strSendGroup
            Case "Scan"
                ' Groups other than Scan and Fax yield False by default.
                Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan)
            Case "Fax"
                Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax)
        End Select
    End Function

    Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            ' Email support is read from the device's print-support flag. Any exception on the
            ' way, such as a missing data object, gives False.
            Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportPrint)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
        Try
            ' FTP and SMB are refused for the Fax group and otherwise follow scan support. The
            ' empty group that IsSupportAbbr passes therefore also reaches the scan-support check.
            If strSendGroup = "Fax" Then
                Return (False)
            End If
            Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
        Try
            If strSendGroup = "Fax" Then
                Return (False)
            End If
            Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
        Try
            ' Fax support is reported only for an empty group, the value IsSupportAbbr and
            ' IsSupportGroup pass. Any named group, Fax included, gives False.
            If strSendGroup = "" Then
                Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax)
            Else
                Return (False)
            End If
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
        Try
            ' Same rule as IsSupportFax, but reading the second-line fax flag.
            If strSendGroup = "" Then
                Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd)
            Else
                Return (False)
            End If
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            ' Box sending is reported as supported for every device; the device argument is not
            ' examined.
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            ' BoxBody, and BoxFiery below, are reported as unsupported for every device.
            Return (False)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            Return (False)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Public Function IsSupportIfax(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' SipFax をサポートするかをチェックする
    ''' </summary>
    ''' <param name="objDeviceInfo">対象のDeviceInfo</param>
    ''' <returns>サポートしているか否か(True:サポートする/False:サポートしない)</returns>
    ''' <remarks></remarks>
    Public Function IsSupportSipFax(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting
                ' SIP fax needs fax support, a SIP adapter and the network fax type set to SipFax;
                ' failing any one of these gives False.
                If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                    If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                            Return (True)
                        Else
                            Return (False)
                        End If
                    Else
                        Return (False)
                    End If
                Else
                    Return (False)
                End If
            End With
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' IPAddressFax をサポートするかをチェックする
    ''' </summary>
    ''' <param name="objDeviceInfo">対象のDeviceInfo</param>
    ''' <returns>サポートしているか否か(True:サポートする/False:サポートしない)</returns>
    ''' <remarks></remarks>
    Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting
                ' IP-address fax needs only fax support and the network fax type IPAddressFax;
                ' there is no adapter check.
                If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                    'Fax サポートされている
                    If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                Else
                    Return (False)
                End If
            End With
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' 短縮をサポートするかをチェックする
    ''' </summary>
    ''' <param name="objProgramKey">対象のキー短縮</param>
    ''' <param name="objDeviceInfo">対象のDeviceInfo</param>
    ''' <returns>サポートしているか否か(True:サポートする/False:サポートしない)</returns>
    ''' <remarks></remarks>
    Public Function IsSupportAbbr(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
        Try
            Dim strAbbrNo As String
            Dim objAbbr As Device.Address.CAbbr
            strAbbrNo = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
            ' AbbrNo is one-based, so "5" reads collection item 4. A Nothing program key or a
            ' non-numeric or out-of-range number throws, and the Catch returns False.
            objAbbr = objDeviceInfo.DeviceData.Address.AbbrCollection.Item(CInt(strAbbrNo) - 1)
            ' The referenced speed dial's own mode is checked with an empty group and no program
            ' key. A speed dial whose mode is itself Abbr or GroupAbbr then fails inside the
            ' nested check and counts as unsupported.
            If IsEnableSendMode("", objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) = True Then
                Return (True)
            Else
                objAbbr = Nothing
                Return (False)
            End If
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Groupをサポートするかをチェックする
    ''' </summary>
    ''' <param name="objProgramKey">対象のキー短縮</param>
    ''' <param name="objDeviceInfo">対象のDeviceInfo</param>
    ''' <returns>サポートしているか否か(True:サポートする/False:サポートしない)</returns>
    ''' <remarks></remarks>
    Public Function IsSupportGroup(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
        Try
            Dim strGroupNo As String
            Dim objGroup As Device.Address.CGroupAbbr
            Dim strAbbrNo As String
            strGroupNo = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
            objGroup = objDeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(CInt(strGroupNo) - 1)

            ' The group is supported as soon as one member speed dial is. An empty member list
            ' gives False. Member numbers are one-based like AbbrNo.
            For Each strAbbrNo In objGroup.AbbrNoList
                If IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection.Item(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) = True Then
                    Return (True)
                End If
            Next
            objGroup = Nothing

            Return (False)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' トラック認証方式の判定
    ''' </summary>
    ''' <param name="objDeviceInfo">対象のDeviceInfo</param>
    ''' <returns>トラック認証方式の応答</returns>
    ''' <remarks></remarks>
    Public Function IsTrackTypePassword(ByVal objDeviceInfo As CDevice) As Boolean
        ' True only for the PasswordTrackId mode. CreateListColumn passes this result on to shape
        ' the track columns.
        If (objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.PasswordTrackId) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' 認証方式の判定
    ''' </summary>
    ''' <param name="objDeviceInfo">対象のDeviceInfo</param>
    ''' <returns>認証方式の応答</returns>
    ''' <remarks></remarks>
    Public Function IsAuthTypeServer(ByVal objDeviceInfo As CDevice) As Boolean
        ' Compares the stored auth type with "Server"; the string overload below applies the same
        ' test to a plain value.
        If (objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server") Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' トラックＯＮ with ユーザー認証設定
    ''' </summary>
    ''' <param name="objDeviceInfo">対象のDeviceInfo</param>
    ''' <returns>機能設定の応答</returns>
    ''' <remarks></remarks>
    Public Function IsTrackOnWith(ByVal objDeviceInfo As CDevice) As Boolean
        ' True only when the track type text is exactly OnWithUserAuthentication.
        If (objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication") Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
        ' Requires FDeviceView to have been set. The button and the view's write-to-device menu
        ' item always receive the same value.
        myWriteButton.Enabled = blnEnabled
        myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled
    End Sub

    Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As UserAuth.CAuthSetting) As String
        ' External and unrecognized modes return an empty string. Each other mode fetches its
        ' label from resources on every call instead of from a cached field.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordAllTrackId
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordTrackId
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth 'User
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack  'UserTrack
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

            Case UserAuth.CAuthSetting.EAuthModeSimple.External
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    Public Function DoUserSetting(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
        ' User settings apply only to the UserAuth and UserAuthAndTrack modes.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False

            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordAllTrackId
                Return False

            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordTrackId
                Return False

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth 'User
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack  'UserTrack
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.External
                Return False
            Case Else
                Return False
        End Select
    End Function

    Public Function DoTrackSetting(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
        ' Track settings apply to both password track-ID modes and to user authentication with
        ' tracking.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False

            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordAllTrackId
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordTrackId
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth 'User
                Return False

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack  'UserTrack
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.External
                Return False
            Case Else
                Return False
        End Select
    End Function

    Public Function DoAuthSetting(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
        ' Only the None mode disables authentication settings; External and any unlisted mode
        ' count as enabled.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False

            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordAllTrackId
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.PasswordTrackId
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth 'User
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack  'UserTrack
                Return True

            Case UserAuth.CAuthSetting.EAuthModeSimple.External
                Return True

            Case Else
                Return True
        End Select
    End Function

    Public Function IsAuthTypeServer(ByVal strAuthType As String) As Boolean
        If (strAuthType = "Server") Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Public Function IsActiveDirectory(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        If (strAuthType = "Server") Then
            ' The server type is consulted only when the auth type is Server.
            If (strServerType = "ActiveDirectory") Then
                Return (True)
            Else
                Return (False)
            End If
        Else
            Return (False)
        End If
    End Function

    Public Function IsNDS(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        If (strAuthType = "Server") Then
            ' Same two-step test for the Nds server type.
            If (strServerType = "Nds") Then
                Return (True)
            Else
                Return (False)
            End If
        Else
            Return (False)
        End If
    End Function

    Public Function IsNTLM(ByVal strAuthType As String, ByVal strServerType As String) As Boolean
        If (strAuthType = "Server") Then
            ' Both Ntlm and Ntlmv2 count, and only under the Server auth type.
            If (strServerType = "Ntlm" Or strServerType = "Ntlmv2") Then
                Return (True)
            Else
                Return (False)
            End If
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' 短縮設定を削除後、TreeNodeの状態とListViewの状態を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteSpeedDial()
        ' Groups list speed-dial numbers and program keys refer to speed dials, so both views are
        ' refreshed after a speed dial is deleted. Deleting a group affects only program keys.
        UpdateListViewItem(TreeItem_GroupSetting)
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub

    ''' <summary>
    ''' グループ短縮設定を削除後、TreeNodeの状態とListViewの状態を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateListViewByDeleteGroupAbbr()
        UpdateListViewItem(TreeItem_ProgramKeySetting)
    End Sub

    ''' <summary>
    ''' 各管理項目の状態を更新する
    ''' </summary>
    ''' <param name="intFunctionItem"></param>
    ''' <remarks></remarks>
    Private Sub UpdateListViewItem(ByVal intFunctionItem As Integer)

        ' Nothing happens when the view has not been created. Only the group and program-key slots
        ' are handled; other indexes are ignored.
        If myAbstractMfpView(intFunctionItem) Is Nothing = True Then
            Return
        End If

        Select Case intFunctionItem
            Case TreeItem_GroupSetting
                With DirectCast(myAbstractMfpView(intFunctionItem), MdiChild.AddressSetting.MfpGroupSetting)
                    ' The list is redrawn first, then its data count is refreshed.
                    .ReDispListView()
                    .GetDataCount()
                End With
            Case TreeItem_ProgramKeySetting
                With DirectCast(myAbstractMfpView(intFunctionItem), MdiChild.AddressSetting.MfpProgramKeySetting)
                    .ReDispListView()
                    .GetDataCount()
                End With
        End Select

    End Sub

#Region "ログイン設定画面で使用するリストビューのヘッダを作成する"
    ''' <summary>
    ''' ログイン設定画面で使用するリストビューのヘッダを作成する
    ''' </summary>
    ''' <param name="objDeviceInfo"></param>
    ''' <remarks></remarks>
    Public Sub CreateListColumn(ByVal objDeviceInfo As CDevice)
        'トラック管理一覧
        myTrackListColumn = Utility.CTrack.CreateListColumns(IsTrackTypePassword(objDeviceInfo))
        'ユーザー管理一覧
        myUserListColumn = Utility.CUser.CreateListColumns()
        'アドレス帳情報(キー短縮)
        myAbbrListColumn = Utility.CAbbr.CreateListColumns()
        'アドレス帳情報(グループ)
        myGroupAbbrListColumn = Utility.CGroupAbbr.CreateListColumns()
        'アドレス帳情報(プログラムキー)
        myProgramKeyListColumn = Utility.CProgramKey.CreateListColumns()
        'アドレス帳情報(接頭/接尾語)
        myPrefixSuffixListColumn = Utility.CPrefixSuffix.CreateListColumns()
        'アドレス帳情報(件名)
        mySubjectListColumn = Utility.CSubjectContent.CreateListSubjectColumns()
        'アドレス帳情報(本文)
        myContentListColumn = Utility.CSubjectContent.CreateListContentColumns()
        'ボックス情報
        myBoxListColumn = Utility.CBox.CreateListColumns()
        'デバイス基本情報（表示）
        myDeviceBasicInfoColumn = Utility.CDeviceBasicInfo.CreateBasicListColumns()
        '最終使用機能情報（表示）
        myDeviceLastAccessInfoColumn = Utility.CDeviceBasicInfo.CreateLastAccessListColumns()
        '機器状態情報（表示）
        myDeviceStatusInfoColumn = Utility.CDeviceBasicInfo.CreateDeviceStatusListColumns()
        'システム情報
        myDeviceOptionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()       'オプション情報（表示）
        ' The option and firmware-version sets are both built by
        ' CDeviceSystemInfo.CreateListColumns.
        myDeviceFWVersionInfoColumn = Utility.CDeviceSystemInfo.CreateListColumns()    'ファームウェアバージョン情報（表示）
        'カウンター情報（表示）
        myDeviceCounterInfoColumn = Utility.CDeviceCounterInfo.CreateListColumns()
        ' Run-setting columns, read through RunSettingColumn.
        myRunSettingColumn = Utility.CRunSetting.CreateListColumns()

    End Sub

#End Region

#Region "Add 2016/02/02"
    ' 曜日
    Private myWeekDayName(6) As String
    Public Function GetWeekDayName(ByVal intWeekDay As Integer) As String
        ' Index 0 is Sunday and 6 is Saturday; values outside 0 to 6 throw
        ' IndexOutOfRangeException.
        Return myWeekDayName(intWeekDay)
    End Function
    Public Function GetWeekDayNameByDate(ByVal strDate As String) As String
        ' Unparsable text gives an empty string. Otherwise Weekday returns 1 for Sunday to 7 for
        ' Saturday, and subtracting FirstDayOfWeek.Sunday (1) gives the zero-based slot, so a
        ' Wednesday gives 4 - 1 = 3.
        If IsDate(strDate) = True Then
            Return GetWeekDayName(Weekday(CType(strDate, Date)) - FirstDayOfWeek.Sunday)
        Else
            Return ""
        End If
    End Function
#End Region

#Region "アドレス帳設定Tree管理"
#Region "アドレス帳設定関連リスト項目名"
    ''' <summary>
    ''' Tells GetSendModeName whether a "None" mode belongs to a speed dial or a program key.
    ''' </summary>
    Public Enum AbbrType As Integer
        SpeedDial
        ProgramKey
    End Enum
#End Region

#Region "対象データ無し情報(キー短縮)"
    Public Enum DataEmptyStatus As Integer
        Normal
        LimitOver
    End Enum
#End Region

#Region "対象データ存在"
    Public Enum DataExistStatus As Integer
        ExistEntryData
        NoEntryData
    End Enum
#End Region

#End Region

#Region "管理者設定保持変数"
    ''' <summary>
    ''' 管理者設定入力内容を反映する
    ''' </summary>
    ''' <param name="objDeviceAdminSetting"></param>
    ''' <remarks></remarks>
    Public Sub UpDateIpfilteringTree(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting)
        ' Both IP-filter views must exist, because they are cast and used without a Nothing check.
        ' Each reloads its controls from the given settings and then reviews its state, admission
        ' first and rejection second.
        With DirectCast(myAbstractMfpView(TreeItem_IpFilterAdmission), MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting)
            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With
        With DirectCast(myAbstractMfpView(TreeItem_IpFilterRejection), MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting)
            .ResetObjectToGUI(objDeviceAdminSetting)
            .ReviewSubItem()
        End With

    End Sub
#End Region
#End Region

End Class

End Namespace
