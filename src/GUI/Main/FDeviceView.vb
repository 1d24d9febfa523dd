Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Transfer
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild

Namespace GUI.Main
''' <summary>
''' The device window the host shows: a tree of the loaded functions on the left, the screen of
''' the selected node on the right, the File and Edit menus, and the load and write buttons. It
''' loads the device when it opens; CMfpLoadControl.FirstLoadDeviceSetting builds it and sets its
''' caption.
''' </summary>
Public Class FDeviceView

#Region "Const"
    ''' <summary>
    ''' The tree item each tree item hangs under, indexed like CParameterInfo's tree arrays; -1
    ''' for a top-level node.
    ''' </summary>
    Private Shared ReadOnly PARENT_ITEM() As Integer = { _
        -1, CParameterInfo.TreeItem_DeviceInfo, CParameterInfo.TreeItem_DeviceInfo, _
        -1, CParameterInfo.TreeItem_AuthSetting, CParameterInfo.TreeItem_AuthSetting, _
        -1, CParameterInfo.TreeItem_AddressInfo, CParameterInfo.TreeItem_AddressInfo, CParameterInfo.TreeItem_AddressInfo, _
        CParameterInfo.TreeItem_AddressInfo, CParameterInfo.TreeItem_AddressInfo, CParameterInfo.TreeItem_AddressInfo, _
        -1, _
        -1, CParameterInfo.TreeItem_AdminSetting, CParameterInfo.TreeItem_AdminSetting, CParameterInfo.TreeItem_AdminSetting, _
        CParameterInfo.TreeItem_FaxRoot, CParameterInfo.TreeItem_AdminSetting, CParameterInfo.TreeItem_AdminSetting, _
        CParameterInfo.TreeItem_PowerManageRoot, CParameterInfo.TreeItem_PowerManageRoot, CParameterInfo.TreeItem_PowerManageRoot, _
        CParameterInfo.TreeItem_AdminSetting, CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, _
        CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_IpFilterRoot, CParameterInfo.TreeItem_IpFilterRoot, _
        CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, _
        CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, _
        CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, _
        CParameterInfo.TreeItem_Ldap, CParameterInfo.TreeItem_Ldap, CParameterInfo.TreeItem_Ldap, CParameterInfo.TreeItem_Ldap, _
        CParameterInfo.TreeItem_Ldap, _
        CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, CParameterInfo.TreeItem_NetworkRoot, _
        CParameterInfo.TreeItem_NetworkRoot}
#End Region

#Region "Variable"
    ''' <summary>
    ''' The host plug-in: message title, data, help and log folders, crypto key, template and the
    ''' last-access notice all come from it.
    ''' </summary>
    Private myPlugin As CR1Ph30Plugin
    ''' <summary>
    ''' Handed to the load and write controls; it must be set before the window loads.
    ''' </summary>
    Private myLogFolderPath As String
    ''' <summary>
    ''' Replaced by ShowDevice after each successful load or write. Import all and clear change it
    ''' in place.
    ''' </summary>
    Private myTargetDevice As CDevice
    ''' <summary>
    ''' Replaced after each successful load by the management info the load control returns, so
    ''' later loads, writes and the clipboard use that one.
    ''' </summary>
    Private myTargetDeviceManagementInfo As CDeviceManagementInfo
    ''' <summary>
    ''' Made anew by each ShowDevice, which also disposes every screen, so no screen keeps an older
    ''' instance. Nothing until the first device is shown.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    ''' <summary>The screen of each tree item, made when its node is first selected.</summary>
    Private myMfpView() As AbstractMfpView
    ''' <summary>
    ''' PanelTypeNone until a node is selected. It survives reloads, writes and auth changes, so the
    ''' same node can be selected again after the tree is rebuilt.
    ''' </summary>
    Private myCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType = CR1Ph30PluginTypes.FunctionTreeNodeType.PanelTypeNone
    Private myMessageBox As Library.CMessageBox

    ' The clipboard is shared by all device windows. It holds one kind of entry at a time, with
    ' the management info and the data version of the window it was copied in.
    Private Shared myClipBoardAbbr As New CAbbrCollection
    ''' <summary>
    ''' Shared like the speed dials: each copy empties all three lists, so only one kind is ever
    ''' filled.
    ''' </summary>
    Private Shared myClipBoardTrack As New CTrackInfoCollection
    Private Shared myClipBoardUser As New CUserInfoCollection
    ''' <summary>
    ''' Nothing until something is first copied in any window.
    ''' </summary>
    Private Shared myClipBoardDeviceManagementInfo As CDeviceManagementInfo
    ''' <summary>
    ''' ClearClipBoard sets this to V23 on each copy made here.
    ''' </summary>
    Private Shared myClipBoardDeviceType As CDragData.ETransferDeviceType = CDragData.ETransferDeviceType.V23
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Nothing is loaded here. Loading happens in the Load event, so TargetDeviceManagementInfo and
    ''' LogFolderPath must be set before the window is shown.
    ''' </summary>
    Public Sub New(ByVal _Plugin As CR1Ph30Plugin)
        InitializeComponent()

        myPlugin = _Plugin
        myMessageBox = New Library.CMessageBox(myPlugin.MessageBoxTitle)
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub
#End Region

#Region "Property"
    Public Property LogFolderPath() As String
        Get
            Return myLogFolderPath
        End Get
        Set(ByVal value As String)
            myLogFolderPath = value
        End Set
    End Property

    ''' <summary>The device as loaded and edited; Nothing until the window has loaded it.</summary>
    Public Property TargetDevice() As CDevice
        Get
            Return myTargetDevice
        End Get
        Set(ByVal value As CDevice)
            myTargetDevice = value
        End Set
    End Property

    Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
        Get
            Return myTargetDeviceManagementInfo
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            myTargetDeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>True when the accounts are identified by password only.</summary>
    Public ReadOnly Property IsTrackTypePassword() As Boolean
        Get
            ' Reads myParameterInfo, which is Nothing until the first device has been shown.
            Return myParameterInfo.IsTrackTypePassword(myTargetDevice)
        End Get
    End Property
#End Region

#Region "Clipboard"
    Public Function ClipBoardCountAbbr() As Integer
        ' The counts read the shared clipboard, so every window sees the same numbers. After a
        ' copy of one kind, the other two counts are 0.
        Return myClipBoardAbbr.Count
    End Function

    Public Function ClipBoardCountTrack() As Integer
        Return myClipBoardTrack.Count
    End Function

    Public Function ClipBoardCountUser() As Integer
        Return myClipBoardUser.Count
    End Function

    ''' <summary>Puts copies of the speed dials on the clipboard, in place of what it held.</summary>
    Public Sub ClipBoardCopyAbbr(ByVal objAbbrCollection As CAbbrCollection)
        ' Clearing first empties the other two kinds and records this window as the source before
        ' the new entries go in.
        ClearClipBoard()
        ' A copy is stored, so later edits in the source list leave the clipboard unchanged.
        myClipBoardAbbr = objAbbrCollection.Copy()
    End Sub

    ''' <summary>Puts copies of the accounts on the clipboard, in place of what it held.</summary>
    Public Sub ClipBoardCopyTrack(ByVal objTrackCollection As CTrackInfoCollection)
        ClearClipBoard()
        myClipBoardTrack = objTrackCollection.Copy()
    End Sub

    ''' <summary>Puts copies of the users on the clipboard, in place of what it held.</summary>
    Public Sub ClipBoardCopyUser(ByVal objUserCollection As CUserInfoCollection)
        ClearClipBoard()
        myClipBoardUser = objUserCollection.Copy()
    End Sub

    ''' <summary>Copies of the speed dials on the clipboard.</summary>
    Public ReadOnly Property ClipBoardPasteAbbr() As CAbbrCollection
        Get
            ' Each paste gets its own copy, so one clipboard content can be pasted many times and
            ' each pasted set can be edited on its own.
            Return myClipBoardAbbr.Copy()
        End Get
    End Property

    Public ReadOnly Property ClipBoardPasteTrack() As CTrackInfoCollection
        Get
            ' Copied for each read, like the speed dials.
            Return myClipBoardTrack.Copy()
        End Get
    End Property

    Public ReadOnly Property ClipBoardPasteUser() As CUserInfoCollection
        Get
            Return myClipBoardUser.Copy()
        End Get
    End Property

    ''' <summary>The management info of the window the clipboard was filled in.</summary>
    Public ReadOnly Property ClipBoardDeviceManagementInfo() As CDeviceManagementInfo
        Get
            ' Nothing until a first copy; after that, the management info of the last window that
            ' copied.
            Return myClipBoardDeviceManagementInfo
        End Get
    End Property

    ''' <summary>The data version of the window the clipboard was filled in.</summary>
    Public ReadOnly Property ClipBoardDeviceType() As CDragData.ETransferDeviceType
        Get
            Return myClipBoardDeviceType
        End Get
    End Property

    ''' <summary>Empties the clipboard and marks this window as the source of what comes next.</summary>
    Private Sub ClearClipBoard()
        myClipBoardAbbr = New CAbbrCollection
        myClipBoardTrack = New CTrackInfoCollection
        myClipBoardUser = New CUserInfoCollection
        ' Taken from this window at copy time. A later reload in this window does not change what
        ' the clipboard records.
        myClipBoardDeviceManagementInfo = myTargetDeviceManagementInfo
        myClipBoardDeviceType = CDragData.ETransferDeviceType.V23
    End Sub
#End Region

#Region "Public method"
    ''' <summary>Sets the menus for the selected tree node.</summary>
    Public Sub SetMenuEnabled()
        ' Needs a loaded device; the menus depend on the selected node type and the device data.
        CMenu.SetMenuEnabled(Me, myCurrentFunction, myTargetDevice.DeviceData)
    End Sub

    ''' <summary>Lets the shown list screen set its buttons and the Edit menu items.</summary>
    Public Sub SetButtonsEnabled()
        ' Nothing before the first load, and for a node that has no screen.
        Dim objView As AbstractMfpView = GetCurrentView()
        If objView Is Nothing Then
            Return
        End If
        ' Each list screen has its own SetButtonsEnabled, so the screen is cast by node type. Node
        ' types without a case do nothing. Each cast holds because CreateView makes that class for
        ' that node.
        Select Case myCurrentFunction
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                DirectCast(objView, AuthSetting.MfpTrackSetting).SetButtonsEnabled()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                DirectCast(objView, AuthSetting.MfpUserSetting).SetButtonsEnabled()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                DirectCast(objView, AddressSetting.MfpAbbrSetting).SetButtonsEnabled()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressGroupType
                DirectCast(objView, AddressSetting.MfpGroupSetting).SetButtonsEnabled()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressProgramType
                DirectCast(objView, AddressSetting.MfpProgramKeySetting).SetButtonsEnabled()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTitleType
                DirectCast(objView, AddressSetting.MfpTitleSetting).SetButtonsEnabled()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTextType
                DirectCast(objView, AddressSetting.MfpTextSetting).SetButtonsEnabled()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                DirectCast(objView, AddressSetting.MfpPrefixSuffixSetting).SetButtonsEnabled()
        End Select
    End Sub

    ''' <summary>Runs the file-import library's own dialogs for a request and hands back its result.</summary>
    Public Function FileImportExecute(ByVal objRequest As Global.DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest) As Global.DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult
        ' Uses a new controller for each request.
        Return New Global.DRADEVIO.bt.psa.v2.Library.FileImportLib.CFileImportController().Execute(objRequest)
    End Function

    ''' <summary>The host's account and user templates.</summary>
    Public Function GetTemplate() As InterfaceDefine.Template.CTemplate
        Return myPlugin.Template
    End Function
#End Region

#Region "Load and write"
    Private Sub FDeviceView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first load has shown its own error message; without a device the window closes.
        If Not LoadDevice(False) Then
            ' Close is posted through BeginInvoke, so it runs after the Load handler has returned
            ' rather than inside it.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End If
    End Sub

    ''' <summary>
    ''' Loads the device (or its local file) and shows it. A reload that fails reports it here,
    ''' except for the causes the first load keeps quiet about too; the window keeps what it had.
    ''' </summary>
    Private Function LoadDevice(ByVal blnReload As Boolean) As Boolean
        ' blnReload tells the load control whether this is the window's first load or a reload.
        Dim objLoadControl As New CMfpLoadControl(myTargetDeviceManagementInfo, myPlugin.DataFolderPath, myLogFolderPath, _
                                                  myPlugin.HelpFolderPath, myPlugin, Me, blnReload)
        Dim objDevice As CDevice

        Me.Cursor = Cursors.WaitCursor
        objDevice = objLoadControl.LoadDeviceSetting()
        ' The cursor is reset before any message, so the error dialog does not show a wait cursor.
        Me.Cursor = Cursors.Default

        ' A failed load leaves the device, management info, tree and screens as they were.
        If objDevice Is Nothing Then
            If blnReload Then
                Select Case objLoadControl.LastError
                    ' These two errors pass without a message here; every other error of a reload
                    ' shows Message_LoadError.
                    Case CSdkSequence.ESDKLIBERROR.NoError, CSdkSequence.ESDKLIBERROR.D2
                    Case Else
                        myMessageBox.ShowErrorMsg("Message_LoadError", "")
                End Select
            End If
            ' On the first load no message is shown here, and the Load handler closes the window.
            Return False
        End If

        ' Taken before ShowDevice, which builds the new parameter info from this management info.
        myTargetDeviceManagementInfo = objLoadControl.DeviceManagementInfo
        ' Notified only for a load that produced a device.
        myPlugin.NotifyLastAccessDate(myTargetDeviceManagementInfo)
        ShowDevice(objDevice)
        Return True
    End Function

    ''' <summary>Writes the edits to the device (or its local file) and shows the device as written.</summary>
    Private Sub WriteDevice()
        Dim blnResult As Boolean
        ' Built from the edited device and the current management info; the host's crypto key goes
        ' in for the local-file case.
        Dim objWriteControl As New CMfpWriteControl(myTargetDeviceManagementInfo, myTargetDevice, myLogFolderPath, _
                                                    myPlugin.DataFolderPath, myPlugin.CryptoKey, False, Me)
        Dim objDevice As CDevice

        Me.Cursor = Cursors.WaitCursor
        ' The success flag comes back through the ByRef argument, and the returned device is used
        ' only when it is True.
        objDevice = objWriteControl.WriteDeviceSetting(blnResult)
        Me.Cursor = Cursors.Default

        If Not blnResult Then
            ' On failure the window keeps its edits and screens, so the user can try again.
            myMessageBox.ShowErrorMsg("Message_WriteError", "")
            Return
        End If

        ' A write keeps the existing management info; only a load replaces it.
        myPlugin.NotifyLastAccessDate(myTargetDeviceManagementInfo)
        ' Shows the device the write returned, so every screen is rebuilt from the written data.
        ShowDevice(objDevice)
    End Sub

    ''' <summary>
    ''' Shows a device anew: new parameter info that keeps the window's list columns, no screens yet,
    ''' the tree of the loaded functions, the node that was selected (or the device info), and the tree marks.
    ''' </summary>
    Private Sub ShowDevice(ByVal objDevice As CDevice)
        ' Kept before rebuilding, because CreateTree clears the nodes and SelectFunction needs the
        ' old type.
        Dim enmFunction As CR1Ph30PluginTypes.FunctionTreeNodeType = myCurrentFunction
        ' Kept to carry the list column choices over to the new parameter info.
        Dim objOldParameterInfo As CParameterInfo = myParameterInfo

        myTargetDevice = objDevice
        myParameterInfo = New CParameterInfo(myTargetDeviceManagementInfo, myPlugin.MessageBoxTitle, myPlugin.DataFolderPath, _
                                             myPlugin.HelpFolderPath, objDevice)
        ' On the first show there is no old parameter info, so nothing is carried over. Later
        ' shows keep the five list column layouts the user set.
        If objOldParameterInfo IsNot Nothing Then
            myParameterInfo.AbbrListColumn = objOldParameterInfo.AbbrListColumn
            myParameterInfo.GroupAbbrListColumn = objOldParameterInfo.GroupAbbrListColumn
            myParameterInfo.ProgramKeyListColumn = objOldParameterInfo.ProgramKeyListColumn
            myParameterInfo.TrackListColumn = objOldParameterInfo.TrackListColumn
            myParameterInfo.UserListColumn = objOldParameterInfo.UserListColumn
        End If
        ' Back-references through which the parameter info reaches this window and its screens.
        myParameterInfo.FDeviceView = Me
        ' The old screens are disposed before the array is replaced; otherwise they would stay in
        ' pnlView, out of reach.
        ClearViews()
        ' One slot for each tree item from 0 to TreeItem_TimeCompensation, the highest index
        ' CreateView handles.
        ReDim myMfpView(CParameterInfo.TreeItem_TimeCompensation)
        ' The same array, not a copy, so screens made later are also seen through the parameter
        ' info.
        myParameterInfo.AbstractMfpView = myMfpView

        ' CreateTree must run before SelectFunction, which reads the nodes it stores in
        ' FunctionNodeArray.
        CreateTree()
        ' The selection raises AfterSelect, which makes and shows the screen and sets the menus.
        SelectFunction(enmFunction)
        ' The tree marks come last, once the nodes exist.
        myParameterInfo.UpdateTree(myTargetDevice)
    End Sub
#End Region

#Region "Tree and screens"
    ''' <summary>True when the tree item's function was loaded (and, for accounts and users, is in use).</summary>
    Private Function IsShownItem(ByVal intItem As Integer) As Boolean
        Select Case intItem
            Case CParameterInfo.TreeItem_AuthSetting
                ' The auth root follows only whether the function was loaded. Its two children
                ' below add the auth setting's own test.
                Return myTargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.UserAuth)
            Case CParameterInfo.TreeItem_TrackSetting
                ' Accounts need the auth root shown and the auth setting using accounts; the
                ' recursive call reuses the root's test.
                Return IsShownItem(CParameterInfo.TreeItem_AuthSetting) AndAlso _
                    myParameterInfo.DoTrackSetting(myTargetDevice.DeviceData.Authentication.AuthSetting)
            Case CParameterInfo.TreeItem_UserSetting
                Return IsShownItem(CParameterInfo.TreeItem_AuthSetting) AndAlso _
                    myParameterInfo.DoUserSetting(myTargetDevice.DeviceData.Authentication.AuthSetting)
            ' The range cases rely on the TreeItem constants being numbered one after another in
            ' this order.
            Case CParameterInfo.TreeItem_AddressInfo To CParameterInfo.TreeItem_PrefixSetting
                Return myTargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address)
            Case CParameterInfo.TreeItem_AdminSetting To CParameterInfo.TreeItem_TimeCompensation
                Return myTargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Admin)
            Case Else
                ' Items outside the three loadable functions, such as device info, are always
                ' shown.
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Builds the tree anew from CParameterInfo's arrays: each node's Tag is its
    ''' FunctionTreeNodeType and its NodeFont the tree's font, as CParameterInfo reads them.
    ''' </summary>
    Private Sub CreateTree()
        tvwFunction.BeginUpdate()
        tvwFunction.Nodes.Clear()
        With myParameterInfo
            For intItem As Integer = 0 To UBound(.FunctionValueArray)
                ' Cleared first, so a hidden item leaves Nothing, which SelectFunction takes as
                ' having no node.
                .FunctionNodeArray(intItem) = Nothing
                If IsShownItem(intItem) Then
                    Dim objNode As New TreeNode(.FunctionStringArray(intItem))
                    objNode.Tag = .FunctionValueArray(intItem)
                    objNode.NodeFont = New Font(tvwFunction.Font, FontStyle.Regular)
                    ' A child's parent node is read from FunctionNodeArray. The parent's index
                    ' must therefore come before its children's, as PARENT_ITEM's order gives.
                    If PARENT_ITEM(intItem) < 0 Then
                        tvwFunction.Nodes.Add(objNode)
                    Else
                        .FunctionNodeArray(PARENT_ITEM(intItem)).Nodes.Add(objNode)
                    End If
                    .FunctionNodeArray(intItem) = objNode
                End If
            Next
        End With
        ' Expanded so every shown function is visible at once.
        tvwFunction.ExpandAll()
        tvwFunction.EndUpdate()
    End Sub

    ''' <summary>Selects the node of a function, or the device info when it has none.</summary>
    Private Sub SelectFunction(ByVal enmFunction As CR1Ph30PluginTypes.FunctionTreeNodeType)
        ' IndexOf returns -1 for a type not in the array, such as PanelTypeNone before the first
        ' selection.
        Dim intItem As Integer = Array.IndexOf(myParameterInfo.FunctionValueArray, enmFunction)
        If intItem < 0 OrElse myParameterInfo.FunctionNodeArray(intItem) Is Nothing Then
            ' Device info always has a node, since IsShownItem's Else case always shows it.
            intItem = CParameterInfo.TreeItem_DeviceInfo
        End If
        tvwFunction.SelectedNode = myParameterInfo.FunctionNodeArray(intItem)
    End Sub

    Private Sub tvwFunction_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwFunction.AfterSelect
        If e.Node Is Nothing Then
            Return
        End If
        ' The Tag set in CreateTree holds the node type.
        myCurrentFunction = CType(e.Node.Tag, CR1Ph30PluginTypes.FunctionTreeNodeType)
        myParameterInfo.SelectedFunction = myCurrentFunction
        ' The item index is found by value, the same way the node was built from
        ' FunctionValueArray.
        ShowView(Array.IndexOf(myParameterInfo.FunctionValueArray, myCurrentFunction))
        SetMenuEnabled()
    End Sub

    ''' <summary>Shows the screen of a tree item, making it on first use; an item without a screen shows none.</summary>
    Private Sub ShowView(ByVal intItem As Integer)
        ' Screens are made on first selection and then kept. Switching back shows the same screen
        ' with its state until ShowDevice or an auth change disposes it.
        If myMfpView(intItem) Is Nothing Then
            myMfpView(intItem) = CreateView(intItem)
            If myMfpView(intItem) IsNot Nothing Then
                myMfpView(intItem).Dock = DockStyle.Fill
                ' Hidden until the loop below, so only one screen is visible at any time.
                myMfpView(intItem).Visible = False
                pnlView.Controls.Add(myMfpView(intItem))
            End If
        End If
        ' Every other screen is hidden. For an item without a screen, each comparison is against
        ' Nothing, so all screens are hidden.
        For Each objControl As Control In pnlView.Controls
            objControl.Visible = (objControl Is myMfpView(intItem))
        Next
    End Sub

    ''' <summary>Closes every screen; the next selection makes them anew.</summary>
    Private Sub ClearViews()
        ' Nothing before the first ShowDevice, when there are no screens yet.
        If myMfpView Is Nothing Then
            Return
        End If
        For intItem As Integer = 0 To UBound(myMfpView)
            DisposeView(intItem)
        Next
    End Sub

    Private Sub DisposeView(ByVal intItem As Integer)
        If myMfpView(intItem) IsNot Nothing Then
            ' Removed from the panel before Dispose. The slot is set to Nothing so ShowView makes
            ' the screen again on the next selection.
            pnlView.Controls.Remove(myMfpView(intItem))
            myMfpView(intItem).Dispose()
            myMfpView(intItem) = Nothing
        End If
    End Sub

    Private Function GetCurrentView() As AbstractMfpView
        ' Nothing before the first device is shown, so SetButtonsEnabled and PerformViewButton do
        ' nothing then.
        If myParameterInfo Is Nothing Then
            Return Nothing
        End If
        Dim intItem As Integer = Array.IndexOf(myParameterInfo.FunctionValueArray, myCurrentFunction)
        ' -1 while no known node is selected.
        If intItem < 0 Then
            Return Nothing
        End If
        Return myMfpView(intItem)
    End Function

    ''' <summary>The screen of a tree item; the authentication root has none.</summary>
    Private Function CreateView(ByVal intItem As Integer) As AbstractMfpView
        Dim objInfo As CDeviceManagementInfo = myTargetDeviceManagementInfo
        Dim objDevice As CDevice = myTargetDevice
        Dim objParam As CParameterInfo = myParameterInfo

        Select Case intItem
            Case CParameterInfo.TreeItem_DeviceInfo
                Return New DeviceInfo.MfpDeviceInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_SystemInfo
                Return New DeviceInfo.MfpSystemInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_CounterInfo
                Return New DeviceInfo.MfpCounterInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_TrackSetting
                Return New AuthSetting.MfpTrackSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_UserSetting
                Return New AuthSetting.MfpUserSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_AddressInfo
                Return New AddressSetting.MfpAddressInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_AddressSetting
                Return New AddressSetting.MfpAbbrSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_GroupSetting
                Return New AddressSetting.MfpGroupSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_ProgramKeySetting
                Return New AddressSetting.MfpProgramKeySetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_TitleSetting
                Return New AddressSetting.MfpTitleSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_TextSetting
                Return New AddressSetting.MfpTextSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_PrefixSetting
                Return New AddressSetting.MfpPrefixSuffixSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_BoxInfo
                Return New BoxInfo.MfpBoxInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_AdminSetting
                Return New AdminSetting.MfpAdminSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_OnLineSupport
                Return New AdminSetting.MfpOnlineSupportSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Scan
                Return New AdminSetting.MfpScannerSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_FaxRoot
                Return New AdminSetting.MfpFaxSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_FaxMultiLine
                Return New AdminSetting.Fax.MfpMultiLineSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_SecurityRoot
                Return New AdminSetting.MfpSecurityInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_PowerManageRoot
                Return New AdminSetting.MfpPawerManageInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_SleepSetting
                Return New AdminSetting.PowerManage.MfpSleepSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_WeeklySetting
                Return New AdminSetting.PowerManage.MfpWeeklyTimerSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_OperatingDaySetting
                Return New AdminSetting.PowerManage.MfpRunSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_NetworkRoot
                Return New AdminSetting.MfpNetworkInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Dns
                Return New AdminSetting.Network.MfpDnsSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Raw
                Return New AdminSetting.Network.MfpRawSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_IpFilterRoot
                Return New AdminSetting.Network.MfpIPFilteringInfo(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_IpFilterAdmission
                Return New AdminSetting.Network.IPFiltering.MfpAdmissionSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_IpFilterRejection
                Return New AdminSetting.Network.IPFiltering.MfpRejectionSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_NetWare
                Return New AdminSetting.Network.MfpNetwereSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Ipp
                Return New AdminSetting.Network.MfpIppSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Ftp
                Return New AdminSetting.Network.MfpFtpSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Snmp
                Return New AdminSetting.Network.MfpSnmpSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Smb
                Return New AdminSetting.Network.MfpSmbSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_AppleTalk
                Return New AdminSetting.Network.MfpAppleTalkSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Bonjour
                Return New AdminSetting.Network.MfpBonjourSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_Ldap
                Return New AdminSetting.Network.MfpLdapSetting(objInfo, objDevice, objParam)
            ' Only these five consecutive items share a class; each gets its own index.
            Case CParameterInfo.TreeItem_LdapServer1 To CParameterInfo.TreeItem_LdapServer5
                ' One screen class for the five servers; the last argument is the server's index, 0 to 4.
                Return New AdminSetting.Network.LDAP.MfpServerSetting(objInfo, objDevice, objParam, intItem - CParameterInfo.TreeItem_LdapServer1)
            Case CParameterInfo.TreeItem_EMailSmtp
                Return New AdminSetting.Network.MfpEmailSmtpSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_EMailPop
                Return New AdminSetting.Network.MfpEmailPopSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_TcpSocket
                Return New AdminSetting.Network.MfpTcpSocketSetting(objInfo, objDevice, objParam)
            Case CParameterInfo.TreeItem_TimeCompensation
                Return New AdminSetting.Network.MfpTimeCompensationSetting(objInfo, objDevice, objParam)
            ' The auth root and any other item without a screen fall here, and ShowView then shows
            ' an empty panel.
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Shows the lists again after the window changed the data behind them (import, clear), and
    ''' the tree marks.
    ''' </summary>
    Private Sub UpdateLists()
        ' Only screens already made are redrawn. Screens not yet made read the current data when
        ' they are first made.
        If myMfpView(CParameterInfo.TreeItem_AddressSetting) IsNot Nothing Then
            DirectCast(myMfpView(CParameterInfo.TreeItem_AddressSetting), AddressSetting.MfpAbbrSetting).DispListView(True)
        End If
        If myMfpView(CParameterInfo.TreeItem_GroupSetting) IsNot Nothing Then
            DirectCast(myMfpView(CParameterInfo.TreeItem_GroupSetting), AddressSetting.MfpGroupSetting).DispListView()
        End If
        If myMfpView(CParameterInfo.TreeItem_ProgramKeySetting) IsNot Nothing Then
            DirectCast(myMfpView(CParameterInfo.TreeItem_ProgramKeySetting), AddressSetting.MfpProgramKeySetting).DispListView()
        End If
        ' The tree marks are redrawn with the lists, since the imported or cleared data changes
        ' them.
        myParameterInfo.UpdateTree(myTargetDevice, True, True)
    End Sub

    ''' <summary>Clicks a button of the shown screen, by name, as the screen's own button would be clicked.</summary>
    Private Sub PerformViewButton(ByVal strButtonName As String)
        Dim objView As AbstractMfpView = GetCurrentView()
        If objView Is Nothing Then
            Return
        End If
        ' Find with True also searches nested controls. The first Button with that exact name is
        ' clicked, so the menu runs the screen's own handler. If no such button exists, nothing
        ' happens.
        For Each objControl As Control In objView.Controls.Find(strButtonName, True)
            If TypeOf objControl Is Button Then
                DirectCast(objControl, Button).PerformClick()
                Return
            End If
        Next
    End Sub
#End Region

#Region "File menu"
    ''' <summary>
    ''' The menu item and the load button share this handler. LoadDevice shows any failure message
    ''' itself.
    ''' </summary>
    Private Sub mnuLoadFromDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLoadFromDevice.Click, btnLoad_AcsD.Click
        LoadDevice(True)
    End Sub

    ''' <summary>
    ''' The menu item and the write button share this handler.
    ''' </summary>
    Private Sub mnuWriteToDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWriteToDevice.Click, btnWrite_AcsD.Click
        WriteDevice()
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuFileImportFromFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportFromFile.Click
        Dim objFileAccess As New GUI.Main.Controls.CFileAccess(Me, myParameterInfo)
        ' Only the account, user and speed dial nodes import; any other node does nothing.
        Select Case myCurrentFunction
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                ShowImportResult(objFileAccess.LoadTrackFromFile(myTargetDevice))
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                ShowImportResult(objFileAccess.LoadUserFromFile(myTargetDevice))
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                ' The speed dial import needs the screen's free-slot counts and selected row to
                ' place entries. The cast holds because CreateView makes this class for the speed
                ' dial node.
                With DirectCast(GetCurrentView(), AddressSetting.MfpAbbrSetting)
                    ShowImportResult(objFileAccess.LoadAbbrFromFile(.GetAllEmptyCount(), .GetLaterEmptyCount(), myTargetDevice, .GetSelectRow()))
                End With
        End Select
    End Sub

    Private Sub mnuFileImportFromLDAP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportFromLDAP.Click
        Dim objFileAccess As New GUI.Main.Controls.CFileAccess(Me, myParameterInfo)
        ' Same three nodes as the file import, with the LDAP sources.
        Select Case myCurrentFunction
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                ShowImportResult(objFileAccess.LoadTrackFromLDAP(myTargetDevice))
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                ShowImportResult(objFileAccess.LoadUserFromLDAP(myTargetDevice))
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                With DirectCast(GetCurrentView(), AddressSetting.MfpAbbrSetting)
                    ShowImportResult(objFileAccess.LoadAbbrFromLDAP(.GetAllEmptyCount(), .GetLaterEmptyCount(), myTargetDevice, .GetSelectRow()))
                End With
        End Select
    End Sub

    Private Sub mnuFileImportFromDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportFromDevice.Click
        Dim objDeviceAccess As New GUI.Main.Controls.CDeviceAccess(Me, myParameterInfo)
        ' Only accounts and speed dials have a device import; on the user node this menu does
        ' nothing.
        Select Case myCurrentFunction
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                ShowImportResult(objDeviceAccess.LoadTrackFromOldDevice(myTargetDevice))
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                With DirectCast(GetCurrentView(), AddressSetting.MfpAbbrSetting)
                    ShowImportResult(objDeviceAccess.LoadAbbrFromOldDevice(.GetAllEmptyCount(), .GetLaterEmptyCount(), myTargetDevice, .GetSelectRow()))
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Takes the address book of a backup file (as Export all writes it) as the window's edits:
    ''' each slot is marked against the device's own data, and the speed dials and program keys
    ''' are checked as the other imports check theirs.
    ''' </summary>
    Private Sub mnuFileImportFromFileAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportFromFileAll.Click
        Dim objImported As CDevice
        Using dlgOpen As New OpenFileDialog
            dlgOpen.Filter = Utility.CConst.MFP_FILE_FILTER
            ' Cancel leaves the device unchanged.
            If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If
            ' Read with the host's key, the same key Export all writes with.
            objImported = CLocalFileConctol.ImportLocalFile(dlgOpen.FileName, myPlugin.CryptoKey)
        End Using
        ' Nothing comes back when the file could not be read; the device is left unchanged.
        If objImported Is Nothing Then
            myMessageBox.ShowErrorMsg("Message_FailedDataLoad", "")
            Return
        End If

        With myTargetDevice
            ' Each list is marked against DeviceDataB02's list. DeviceData receives the merged
            ' slots that the screens show.
            MergeList(.DeviceData.Address.AbbrCollection, .DeviceDataB02.Address.AbbrCollection, objImported.DeviceDataB02.Address.AbbrCollection)
            MergeList(.DeviceData.Address.GroupAbbrCollection, .DeviceDataB02.Address.GroupAbbrCollection, objImported.DeviceDataB02.Address.GroupAbbrCollection)
            MergeList(.DeviceData.Address.ProgramKeyCollection, .DeviceDataB02.Address.ProgramKeyCollection, objImported.DeviceDataB02.Address.ProgramKeyCollection)
            ' The checks run after all three merges, on the window's lists as merged.
            Utility.CAbbr.ImportDataValidator(.DeviceData.Address.AbbrCollection, "")
            Utility.CProgramKey.ImportDataValidator(.DeviceData.Address.ProgramKeyCollection, "")
        End With
        ' Redraws the speed dial, group and program key screens that exist, plus the tree marks.
        UpdateLists()
    End Sub

    ''' <summary>
    ''' Puts a copy of each imported slot in place of the window's slot at the same position and
    ''' marks it against the device's slot: unchanged, new, changed, to delete, or empty.
    ''' </summary>
    Private Shared Sub MergeList(ByVal objTarget As Object, ByVal objOriginal As Object, ByVal objImported As Object)
        ' Late bound: each argument needs Count, a default indexer, and items with Copy, IsEntry,
        ' Equals and EditFlag. Only positions all lists share are merged. Extra imported slots are
        ' dropped, and the window keeps its own extra slots as they were.
        For intIndex As Integer = 0 To Math.Min(objTarget.Count, objImported.Count) - 1
            ' A copy, so the imported device's objects are never put into the window's lists.
            Dim objItem As Object = objImported(intIndex).Copy()
            Dim blnOriginalEntry As Boolean = objOriginal(intIndex).IsEntry()
            ' Original empty and imported filled gives CreateData. Both filled and equal gives
            ' NoEditData; both filled and different gives UpdateData. Original filled and imported
            ' empty gives DeleteData; both empty gives NonData.
            If objItem.IsEntry() Then
                If Not blnOriginalEntry Then
                    objItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.CreateData
                ElseIf objItem.Equals(objOriginal(intIndex)) Then
                    objItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoEditData
                Else
                    objItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.UpdateData
                End If
            ElseIf blnOriginalEntry Then
                objItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.DeleteData
            Else
                objItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.NonData
            End If
            ' The slot object is replaced, not changed in place.
            objTarget(intIndex) = objItem
        Next
    End Sub

    Private Sub mnuFileExportTrack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExportTrack.Click
        With myTargetDevice.DeviceData.Authentication
            ' The auth setting goes along with the accounts for the export.
            GUI.Main.Controls.CFileAccess.SaveTabTextTrack(.TrackCollection, myParameterInfo, .AuthSetting)
        End With
    End Sub

    Private Sub mnuFileExportUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExportUser.Click
        GUI.Main.Controls.CFileAccess.SaveTabTextUser(myTargetDevice.DeviceData.Authentication.UserCollection, myParameterInfo)
    End Sub

    Private Sub mnuFileExportAddress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExportAddress.Click
        GUI.Main.Controls.CFileAccess.SaveTabTextAbbr(myTargetDevice.DeviceData.Address, myParameterInfo)
    End Sub

    ''' <summary>Saves the device as loaded into a backup file encrypted with the host's key.</summary>
    Private Sub mnuFileExportAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExportAll.Click
        Using dlgSave As New SaveFileDialog
            dlgSave.Filter = Utility.CConst.MFP_FILE_FILTER
            dlgSave.DefaultExt = Utility.CConst.MFP_FILE_EXT
            ' Cancel saves nothing and shows no message.
            If dlgSave.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If
            ' A False return shows the save error. Using disposes the dialog either way.
            If Not CLocalFileConctol.ExportToFile(myTargetDevice, myTargetDeviceManagementInfo, dlgSave.FileName, myPlugin.CryptoKey) Then
                myMessageBox.ShowErrorMsg("Error_NoDataSaving", "")
            End If
        End Using
    End Sub

    ''' <summary>Shows an import's message (an empty key is success) and the lists as imported.</summary>
    Private Sub ShowImportResult(ByVal strMessageKey As String)
        ' A non-empty key is shown as an error, but the lists are still redrawn, since an import
        ' may have changed part of the data.
        If strMessageKey <> "" Then
            myMessageBox.ShowErrorMsg(strMessageKey, "")
        End If
        UpdateLists()
    End Sub
#End Region

#Region "Edit menu"
    Private Sub mnuEditAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditAdd.Click
        ' Menu items reach the shown screen's buttons by exact name. A screen without that button
        ' ignores the menu.
        PerformViewButton("btnAdd_AcsD")
    End Sub

    Private Sub mnuEditModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditModify.Click
        PerformViewButton("btnEdit_AcsD")
    End Sub

    Private Sub mnuEditRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditRemove.Click
        ' Looked up by exact name, like the other buttons.
        PerformViewButton("btnDelete_Acs")
    End Sub

    Private Sub mnuEditCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditCopy.Click
        Select Case myCurrentFunction
            ' Accounts and users copy through their screen's method. Every other screen copies
            ' through its copy button, if it has one.
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                DirectCast(GetCurrentView(), AuthSetting.MfpTrackSetting).CopyProcess()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                DirectCast(GetCurrentView(), AuthSetting.MfpUserSetting).CopyProcess()
            Case Else
                PerformViewButton("btnCopy_Acs")
        End Select
    End Sub

    Private Sub mnuEditPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditPaste.Click
        Select Case myCurrentFunction
            ' Same split as copy: accounts and users paste through their screen's method.
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                DirectCast(GetCurrentView(), AuthSetting.MfpTrackSetting).PasteProcess()
            Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                DirectCast(GetCurrentView(), AuthSetting.MfpUserSetting).PasteProcess()
            Case Else
                PerformViewButton("btnPaste_Acs")
        End Select
    End Sub

    Private Sub mnuEditSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditSearch.Click
        PerformViewButton("btnFind_AcsD")
    End Sub

    Private Sub mnuEditSetDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditSetDefault.Click
        PerformViewButton("btnDefaultSetting_Acs")
    End Sub

    Private Sub mnuListColumnSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuListColumnSetting.Click
        PerformViewButton("btnListColumnSetting_AcsD")
    End Sub

    Private Sub mnuSettingLimitTrack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSettingLimitTrack.Click
        ' The cast needs the shown screen to be the account screen.
        DirectCast(GetCurrentView(), AuthSetting.MfpTrackSetting).CounterLimitSettingProcess()
    End Sub

    Private Sub mnuSettingLimitUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSettingLimitUser.Click
        ' The cast needs the shown screen to be the user screen.
        DirectCast(GetCurrentView(), AuthSetting.MfpUserSetting).CounterLimitSettingProcess()
    End Sub

    Private Sub mnuClearCounterTrack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClearCounterTrack.Click
        DirectCast(GetCurrentView(), AuthSetting.MfpTrackSetting).ClearCounterProcess()
    End Sub

    Private Sub mnuClearCounterUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClearCounterUser.Click
        DirectCast(GetCurrentView(), AuthSetting.MfpUserSetting).ClearCounterProcess()
    End Sub

    Private Sub mnuAuthModeChange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuthModeChange.Click
        ChangeAuthSetting(False)
    End Sub

    Private Sub mnuAuthCounterDivisionChange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuthCounterDivisionChange.Click
        ChangeAuthSetting(True)
    End Sub

    ''' <summary>
    ''' Edits the authentication mode (or only the account/user counter division). The account
    ''' list's columns and the auth nodes follow the mode, so they are made anew.
    ''' </summary>
    Private Sub ChangeAuthSetting(ByVal blnCounterDivision As Boolean)
        Using dlgAuth As New Setting.Authentication.FAuthModeChange(myParameterInfo, myTargetDevice, blnCounterDivision)
            ' Cancel leaves the mode, columns, tree and screens unchanged.
            If dlgAuth.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If
        End Using
        ' Kept before the tree is rebuilt, so the same node can be selected again.
        Dim enmFunction As CR1Ph30PluginTypes.FunctionTreeNodeType = myCurrentFunction
        ' The columns follow the new mode, so they are built again from the device.
        myParameterInfo.CreateListColumn(myTargetDevice)
        ' Only the account and user screens are disposed. They are made again with the new columns
        ' when next selected; all other screens stay.
        DisposeView(CParameterInfo.TreeItem_TrackSetting)
        DisposeView(CParameterInfo.TreeItem_UserSetting)
        ' IsShownItem may now show or hide the account and user nodes.
        CreateTree()
        ' If the node that was shown is now hidden, the device info node is selected instead.
        SelectFunction(enmFunction)
        myParameterInfo.UpdateTree(myTargetDevice, True, True)
    End Sub

    ''' <summary>Clears the speed dials, groups and program keys, as edits against the device's data.</summary>
    Private Sub mnuAddressSettingClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddressSettingClear.Click
        ' The current address lists are cleared against the baseline in DeviceDataB02, as edits
        ' still to be written.
        Utility.CAddressSetting.AllClear(myTargetDevice.DeviceData.Address, myTargetDevice.DeviceDataB02.Address)
        ' Redraws the lists and tree marks so they show the cleared data.
        UpdateLists()
    End Sub
#End Region

End Class
End Namespace
