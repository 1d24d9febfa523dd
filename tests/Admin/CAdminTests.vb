Imports System.Drawing
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList
Imports NodeType = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.CR1Ph30PluginTypes.FunctionTreeNodeType

''' <summary>The administration screens' jobs, each run in the device window as a user runs it.</summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CAdminTests
    Inherits CBedFixture

    ''' <summary>
    ''' Each administration node: its section in the administration settings, a value in it (as
    ''' the screen's grid names it, under the section) and a distinctive value the device gets.
    ''' The fax screen shows controls (its row names the fax ID's); online support has no data.
    ''' </summary>
    Private Shared ReadOnly NODE_VALUES(,) As String = { _
        {"AdminRootType", "PermanentSetting", "Admin/Name", "Ann Admin"}, _
        {"AdminOnLineSupportType", "", "", ""}, _
        {"AdminScanType", "PermanentSetting/Scan/ScanFunction", "RealTwainDefault/PanelLockTimeOut", "99"}, _
        {"AdminFaxRootType", "PermanentSetting/Fax", "FaxID/ID", "321"}, _
        {"AdminFaxMultiLineType", "PermanentSetting/Fax/MultiLinesSetting", "LineSetting/Line2Setting", "Send"}, _
        {"AdminSecurityRootType", "PermanentSetting/Security", "SecurityLevel", "High"}, _
        {"AdminPowerManageRootType", "PermanentSetting", "WorkingDaySetting/Year", "2031"}, _
        {"AdminSleepSettingType", "PermanentSetting/Power", "SleepMode/Value", "44"}, _
        {"AdminWeeklySettingType", "PermanentSetting/WeeklyTimer", "OverTime/Password", "1234"}, _
        {"AdminOperatingDaySettingType", "PermanentSetting/WorkingDaySetting", "Month", "11"}, _
        {"AdminNetworkRootType", "NetworkSetting", "MailSend/TimeOut", "77"}, _
        {"AdminDnsType", "NetworkSetting/TcpipGeneral", "Dns/HostName", "mfp-host"}, _
        {"AdminRawType", "NetworkSetting/RawPort", "PortSettingList/[0]/PortNo", "9101"}, _
        {"AdminIpFilterRootType", "NetworkSetting/IPFiltering", "Admission/AddressRangeList/[1]/EndAddress", "10.1.1.9"}, _
        {"AdminIpFilterAdmissionType", "NetworkSetting/IPFiltering/Admission", "AddressRangeList/[0]/StartAddress", "10.1.1.1"}, _
        {"AdminIpFilterRejectionType", "NetworkSetting/IPFiltering/Rejection", "AddressRangeList/[0]/StartAddress", "10.2.2.2"}, _
        {"AdminNetWareType", "NetworkSetting/NetWare", "PServerList/[0]/Index", "7"}, _
        {"AdminIppType", "NetworkSetting/Ipp", "OperationList/[0]/Type", "GetJobs"}, _
        {"AdminFtpType", "NetworkSetting/FtpClient", "PortNo", "2121"}, _
        {"AdminSnmpType", "NetworkSetting/Snmp", "UdpPortNo", "1161"}, _
        {"AdminSmbType", "NetworkSetting/WindowsNetwork", "WorkGroup", "OFFICE"}, _
        {"AdminAppleTalkType", "NetworkSetting/AppleTalk", "Zone/Desired", "ZoneA"}, _
        {"AdminBonjourType", "NetworkSetting/Bonjour", "BonjourName", "mfp-bonjour"}, _
        {"AdminLdapType", "NetworkSetting/Ldap", "ServerList/[4]/MaxResult", "55"}, _
        {"AdminLdapServer1Type", "NetworkSetting/Ldap/ServerList/[0]", "ServerAddress", "10.0.0.1"}, _
        {"AdminLdapServer2Type", "NetworkSetting/Ldap/ServerList/[1]", "ServerAddress", "10.0.0.2"}, _
        {"AdminLdapServer3Type", "NetworkSetting/Ldap/ServerList/[2]", "ServerAddress", "10.0.0.3"}, _
        {"AdminLdapServer4Type", "NetworkSetting/Ldap/ServerList/[3]", "ServerAddress", "10.0.0.4"}, _
        {"AdminLdapServer5Type", "NetworkSetting/Ldap/ServerList/[4]", "ServerAddress", "10.0.0.5"}, _
        {"AdminEMailSmtpType", "NetworkSetting/MailSend", "ServerAddress", "smtp.example.com"}, _
        {"AdminEMailPopType", "NetworkSetting/MailReceive", "ServerAddress", "pop.example.com"}, _
        {"AdminTcpSocketType", "NetworkSetting/TcpSocket", "PortNo", "50001"}, _
        {"AdminTimeCompensationType", "NetworkSetting/Ntp", "PortNo", "1123"}}

#Region "Jobs"
    ''' <summary>Job 1: every administration node opens its screen with the device's values, unmarked.</summary>
    <Test()> _
    Public Sub EveryAdminNodeShowsTheDevicesValues()
        ' The callback runs on the new device before the window opens. It writes each row's value
        ' at its section path plus value path. For example, "PermanentSetting/Power" & "/" &
        ' "SleepMode/Value" sets SleepMode.Value to "44". The online support row is skipped
        ' because its section is empty. Rows that share a section or list set different fields,
        ' such as Year and Month, or ServerList [4] MaxResult and ServerAddress. This way no row's
        ' value overwrites another's.
        myBed.MakeDevice("mfp1", Sub(objDevice)
                                     For intRow As Integer = 0 To NODE_VALUES.GetUpperBound(0)
                                         If NODE_VALUES(intRow, 1) <> "" Then
                                             ' SetField needs the list entries in the path to
                                             ' already exist on the device that MakeDevice builds.
                                             ' For example, ServerList/[4] needs five servers, or
                                             ' the list indexer fails.
                                             SetField(objDevice.DeviceData.DeviceAdminSetting, NODE_VALUES(intRow, 1) & "/" & NODE_VALUES(intRow, 2), NODE_VALUES(intRow, 3))
                                         End If
                                     Next
                                 End Sub)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objAdminNode As TreeNode = CUi.Node(objWindow, NodeType.AdminRootType)
        ' The list starts with the administration node itself, so the count below includes it.
        Dim objNodes As New List(Of TreeNode)({objAdminNode})
        ' This is a breadth-first walk. The list grows while it is read by index, and Exit For
        ' ends the loop once every gathered node has had its children added. Integer.MaxValue is
        ' only an upper bound.
        For intIndex As Integer = 0 To Integer.MaxValue
            If intIndex >= objNodes.Count Then Exit For
            objNodes.AddRange(objNodes(intIndex).Nodes.Cast(Of TreeNode)())
        Next
        ' The table has 33 rows, so the administration tree, its root included, must hold exactly
        ' 33 nodes. Adding or removing a node without a matching row fails here.
        Assert.AreEqual(NODE_VALUES.GetLength(0), objNodes.Count, "administration nodes")

        For intRow As Integer = 0 To NODE_VALUES.GetUpperBound(0)
            ' Enum.Parse throws ArgumentException when a row's name is not a member of the node
            ' type enum.
            Dim enmType As NodeType = CType([Enum].Parse(GetType(NodeType), NODE_VALUES(intRow, 0)), NodeType)
            Dim objView As AbstractMfpView = CUi.ShowNode(Of AbstractMfpView)(objWindow, enmType)
            ' The fax screen uses controls rather than a grid, so its value is read from its fax
            ' ID box. Online support has no data, so only its screen type is checked. Every other
            ' row reads the grid item at its value path, which is relative to the section the
            ' screen shows.
            Select Case enmType
                Case NodeType.AdminFaxRootType
                    Assert.AreEqual("321", FaxBox(objView, "ctlFaxID").Text, "fax ID")
                Case NodeType.AdminOnLineSupportType
                    Assert.IsInstanceOf(Of MfpOnlineSupportSetting)(objView)
                Case Else
                    Assert.AreEqual(NODE_VALUES(intRow, 3), CStr(GridItemAt(objView, NODE_VALUES(intRow, 2)).Value), NODE_VALUES(intRow, 0))
            End Select
        Next
        ' Loading alone marks nothing: every gathered node, root included, must keep a regular
        ' font.
        For Each objNode As TreeNode In objNodes
            Assert.AreEqual(FontStyle.Regular, objNode.NodeFont.Style, objNode.Text & " unmarked")
        Next
        Assert.IsFalse(IsWriteEnabled(objWindow), "nothing to write")
    End Sub

    ''' <summary>
    ''' Job 2: the fax ID and the redial count typed in the fax screen: a value the definition
    ''' refuses marks the node erroneous and keeps writing off; good values mark it edited; the
    ''' device's values typed back leave nothing edited.
    ''' </summary>
    <Test()> _
    Public Sub FaxIdAndRedialCountTypedInTheFaxScreen()
        myBed.MakeDevice("mfp1")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView As AbstractMfpView = CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminFaxRootType)
        Dim objNode As TreeNode = CUi.Node(objWindow, NodeType.AdminFaxRootType)

        ' A 21-character ID is refused. Bold plus italic is the erroneous mark, and the error
        ' label names the item with underscores, as "FaxID_ID".
        FaxBox(objView, "ctlFaxID").Text = New String("1"c, 21)
        Assert.AreEqual(FontStyle.Bold Or FontStyle.Italic, objNode.NodeFont.Style, "fax ID too long")
        StringAssert.Contains("FaxID_ID", CUi.Find(Of Label)(objView, "lblError").Text)
        Assert.IsFalse(IsWriteEnabled(objWindow))

        ' A good ID alone does not clear the error, because the redial count typed next is still
        ' judged. The node stays erroneous until every item in the screen is good.
        FaxBox(objView, "ctlFaxID").Text = "0311112222"
        FaxBox(objView, "ctlNumberOfRedial").Text = "15"
        Assert.AreEqual(FontStyle.Bold Or FontStyle.Italic, objNode.NodeFont.Style, "redial count over the maximum")
        StringAssert.Contains("NumberOfReDial", CUi.Find(Of Label)(objView, "lblError").Text)
        Assert.IsFalse(IsWriteEnabled(objWindow))

        ' Once every value is good, the node shows bold for edited. The parent administration node
        ' takes the same mark, and writing is enabled.
        FaxBox(objView, "ctlNumberOfRedial").Text = "5"
        Assert.AreEqual(FontStyle.Bold, objNode.NodeFont.Style, "edited")
        Assert.AreEqual(FontStyle.Bold, objNode.Parent.NodeFont.Style, "the administration node takes the mark")
        Assert.IsTrue(IsWriteEnabled(objWindow))
        ' The typed values are already in the window's copy of the device data before anything is
        ' written.
        With objWindow.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Assert.AreEqual("0311112222", .FaxID.ID)
            Assert.AreEqual("5", .CircuitParameter.NumberOfReDial)
        End With

        ' An empty ID and "3" are the values the default device holds. Typing them back returns
        ' the node to regular and turns writing off. The edited mark therefore comes from
        ' comparing with the loaded values, not from whether anything was typed.
        FaxBox(objView, "ctlFaxID").Text = ""
        FaxBox(objView, "ctlNumberOfRedial").Text = "3"
        Assert.AreEqual(FontStyle.Regular, objNode.NodeFont.Style, "the device's values again")
        Assert.IsFalse(IsWriteEnabled(objWindow))
    End Sub

    ''' <summary>
    ''' Job 3: a power, a weekly-timer, a TCP/IP and a Windows-network setting entered in their
    ''' screens' grids: refused, then good.
    ''' </summary>
    <Test()> _
    Public Sub PowerTimerTcpipAndWindowsNetworkEnteredInTheGrid()
        myBed.MakeDevice("mfp1")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        ' Each row holds the node type, the grid path, a refused value, a good value and the item
        ' name expected in the error text. All rows run in one window. After one row's good value
        ' has enabled writing, the next row's refused value must turn it off again, so any
        ' erroneous node blocks writing despite other good edits.
        For Each strRow() As String In New String()() { _
                New String() {"AdminSleepSettingType", "SleepMode/Value", "0", "45", "SleepMode_Value"}, _
                New String() {"AdminWeeklySettingType", "WeeklyTimerSettingList/[2]/OnTime/Hour", "24", "7", "OnTime_Hour"}, _
                New String() {"AdminDnsType", "Address/IpAddress", "10.0.0.x", "10.0.0.5", "Address_IpAddress"}, _
                New String() {"AdminSmbType", "WorkGroup", "", "OFFICE", "WorkGroup"}}
            Dim enmType As NodeType = CType([Enum].Parse(GetType(NodeType), strRow(0)), NodeType)
            Dim objView As AbstractMfpView = CUi.ShowNode(Of AbstractMfpView)(objWindow, enmType)
            Dim objNode As TreeNode = CUi.Node(objWindow, enmType)

            ' The node and its parent group must both show the erroneous mark.
            EnterInGrid(objView, strRow(1), strRow(2))
            Assert.AreEqual(FontStyle.Bold Or FontStyle.Italic, objNode.NodeFont.Style, strRow(0) & " refused")
            Assert.AreEqual(FontStyle.Bold Or FontStyle.Italic, objNode.Parent.NodeFont.Style, strRow(0) & " group refused")
            StringAssert.Contains(strRow(4), CUi.Find(Of Label)(objView, "lblError").Text)
            Assert.IsFalse(IsWriteEnabled(objWindow), strRow(0) & " refused")

            ' Entering the good value over the refused one turns both marks into the edited mark.
            ' The grid then shows the converted value as entered.
            EnterInGrid(objView, strRow(1), strRow(3))
            Assert.AreEqual(FontStyle.Bold, objNode.NodeFont.Style, strRow(0) & " good")
            Assert.AreEqual(FontStyle.Bold, objNode.Parent.NodeFont.Style, strRow(0) & " group good")
            Assert.AreEqual(strRow(3), CStr(GridItemAt(objView, strRow(1)).Value))
            Assert.IsTrue(IsWriteEnabled(objWindow), strRow(0) & " good")
        Next
    End Sub

    ''' <summary>Job 4: writing stores the changed settings in the device; loading again shows them.</summary>
    <Test()> _
    Public Sub WriteStoresTheSettingsAndLoadShowsThem()
        myBed.MakeDevice("mfp1")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        ' Three screens are edited in turn without writing in between, so the write must carry
        ' edits from screens that are no longer shown.
        FaxBox(CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminFaxRootType), "ctlNumberOfRedial").Text = "7"
        EnterInGrid(CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminSmbType), "WorkGroup", "OFFICE")
        EnterInGrid(CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminSleepSettingType), "SleepMode/Value", "45")

        CUi.Click(objWindow, "btnWrite_AcsD")
        ' myBed.DeviceData is the bed's own store for the device, not the window's TargetDevice
        ' copy, so these asserts show what the write delivered.
        With myBed.DeviceData("mfp1").DeviceAdminSetting
            Assert.AreEqual("7", .PermanentSetting.Fax.CircuitParameter.NumberOfReDial)
            Assert.AreEqual("45", .PermanentSetting.Power.SleepMode.Value)
            Assert.AreEqual("OFFICE", .NetworkSetting.WindowsNetwork.WorkGroup)
            ' IntervalOfReDial was never edited, so it must keep the device's default of "3" after
            ' the write.
            Assert.AreEqual("3", .PermanentSetting.Fax.CircuitParameter.IntervalOfReDial, "untouched")
        End With
        Assert.IsFalse(IsWriteEnabled(objWindow), "nothing left to write")

        ' Loading rereads the device. Each screen must show the written values, and the
        ' administration node must return to regular because the loaded values now match.
        CUi.Click(objWindow, "btnLoad_AcsD")
        Assert.AreEqual("7", FaxBox(CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminFaxRootType), "ctlNumberOfRedial").Text)
        Assert.AreEqual("OFFICE", CStr(GridItemAt(CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminSmbType), "WorkGroup").Value))
        Assert.AreEqual("45", CStr(GridItemAt(CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminSleepSettingType), "SleepMode/Value").Value))
        Assert.AreEqual(FontStyle.Regular, CUi.Node(objWindow, NodeType.AdminRootType).NodeFont.Style)
    End Sub
#End Region

#Region "Rules"
    ''' <summary>
    ''' A node whose screen is not open gets its state from CErrorItemCollection: the same as its
    ''' screen's ReviewSubItem gives once opened, for a refused, a good and an untouched section;
    ''' the second fax line's refused value is the multi-line node's, not the fax node's.
    ''' </summary>
    <Test()> _
    Public Sub UnopenedNodeGetsTheStateItsScreenGives()
        myBed.MakeDevice("mfp1")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        ' The values are changed directly in the window's device data, with no screen open, so
        ' only CErrorItemCollection can judge these nodes.
        With objWindow.TargetDevice.DeviceData.DeviceAdminSetting
            .PermanentSetting.Power.SleepMode.Value = "0"
            .NetworkSetting.WindowsNetwork.WorkGroup = "OFFICE"
            .PermanentSetting.Fax.MultiLinesSetting.CircuitParameter.NumberOfReceive = "99"
        End With
        ' The collection is built after the changes, from the same TargetDevice.
        Dim objList As New CErrorItemCollection(objWindow.TargetDevice)
        ' SleepMode "0" is refused, so the node is erroneous. WorkGroup "OFFICE" is good but
        ' differs from the device, so the node is edited. NumberOfReceive "99" on the multi-line
        ' settings is charged to the multi-line node only, which leaves the fax root unedited. FTP
        ' is untouched.
        For Each objCase As KeyValuePair(Of NodeType, CEnumDefine.EEditFlag) In New Dictionary(Of NodeType, CEnumDefine.EEditFlag) From { _
                {NodeType.AdminSleepSettingType, CEnumDefine.EEditFlag.OnError}, _
                {NodeType.AdminSmbType, CEnumDefine.EEditFlag.UpdateData}, _
                {NodeType.AdminFaxMultiLineType, CEnumDefine.EEditFlag.OnError}, _
                {NodeType.AdminFaxRootType, CEnumDefine.EEditFlag.NoEditData}, _
                {NodeType.AdminFtpType, CEnumDefine.EEditFlag.NoEditData}}
            ' GetEditFlag is asked before the node's screen is shown, so it judges the node as
            ' unopened.
            Assert.AreEqual(objCase.Value, objList.GetEditFlag(objCase.Key), objCase.Key.ToString() & " unopened")
            ' The view is declared As Object, so ReviewSubItem is called late-bound, which needs
            ' Option Strict Off. Its flag must equal the one the collection gave.
            Dim objView As Object = CUi.ShowNode(Of AbstractMfpView)(objWindow, objCase.Key)
            Assert.AreEqual(objCase.Value, objView.ReviewSubItem(), objCase.Key.ToString() & " on its screen")
        Next
    End Sub

    ''' <summary>
    ''' A refused value the device holds elsewhere in a section is not judged while the section is
    ''' as loaded; once the section is edited it marks the node erroneous. The fax check covers
    ''' both lines, but each line's node counts only its own items.
    ''' </summary>
    <Test()> _
    Public Sub RefusedValueElsewhereInTheSection()
        myBed.MakeDevice("mfp1", Sub(objDevice)
                                     ' The first fax line holds a refused receive count. The
                                     ' device's address list also gets one more automatic address
                                     ' entry, with Index "5".
                                     objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter.NumberOfReceive = "99"
                                     objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Address.AutoConfigList.Add(New Device.AdminSetting.Network.Parameter.CAutoConfig With {.Index = "5"})
                                 End Sub)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objFaxNode As TreeNode = CUi.Node(objWindow, NodeType.AdminFaxRootType)
        Dim objLineNode As TreeNode = CUi.Node(objWindow, NodeType.AdminFaxMultiLineType)
        ' Both refused values sit in untouched sections, so they are not judged and the fax node
        ' stays regular.
        Assert.AreEqual(FontStyle.Regular, objFaxNode.NodeFont.Style, "as loaded")

        ' Editing only the second line judges just that line's items, which are good. The fax node
        ' takes the edited mark from its child, and writing is allowed.
        EnterInGrid(CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminFaxMultiLineType), "LineSetting/Line2Setting", "Receive")
        Assert.AreEqual(FontStyle.Bold, objLineNode.NodeFont.Style, "second line edited, its items good")
        Assert.AreEqual(FontStyle.Bold, objFaxNode.NodeFont.Style, "the fax node takes its second line's mark")
        Assert.IsTrue(IsWriteEnabled(objWindow))

        Dim objView As AbstractMfpView = CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminFaxRootType)
        ' Editing the first line makes the fax section edited, so the receive count of 99 that the
        ' device already held is now judged. The fax node turns erroneous, while the second line's
        ' node counts only its own items and stays edited.
        FaxBox(objView, "ctlFaxID").Text = "12"
        Assert.AreEqual(FontStyle.Bold Or FontStyle.Italic, objFaxNode.NodeFont.Style, "first line edited")
        Assert.AreEqual(FontStyle.Bold, objLineNode.NodeFont.Style, "second line")
        StringAssert.Contains("NumberOfReceive", CUi.Find(Of Label)(objView, "lblError").Text)
        Assert.IsFalse(IsWriteEnabled(objWindow))

        ' One automatic address method more than the definition allows is named as such.
        objView = CUi.ShowNode(Of AbstractMfpView)(objWindow, NodeType.AdminDnsType)
        ' Any edit in the TCP/IP section judges the whole section, including the size of the
        ' automatic address list. Entering the device's own host name is enough to trigger this.
        EnterInGrid(objView, "Dns/HostName", "mfp-host")
        StringAssert.Contains("Address_AutoConfigList_ArraySize", CUi.Find(Of Label)(objView, "lblError").Text)
    End Sub
#End Region

#Region "Helpers"
    ''' <summary>
    ''' The write button doubles as the signal that something is edited and nothing is erroneous.
    ''' </summary>
    Private Function IsWriteEnabled(ByVal objWindow As FDeviceView) As Boolean
        Return CUi.Find(Of Button)(objWindow, "btnWrite_AcsD").Enabled
    End Function

    ''' <summary>The text box of one of the fax screen's items.</summary>
    Private Function FaxBox(ByVal objView As Control, ByVal strName As String) As TextBox
        ' Each fax item is a composite control found by its name. Its text lives in an inner box
        ' named "txtValue".
        Return CUi.Find(Of TextBox)(CUi.Find(Of Control)(objView, strName), "txtValue")
    End Function

    ''' <summary>The item of the screen's grid at the path of labels ("SleepMode/Value", "List/[0]/Name").</summary>
    Private Function GridItemAt(ByVal objView As Control, ByVal strPath As String) As GridItem
        ' The grid must have a selected item to start from. The climb reaches the top item, so
        ' paths are read from the root whatever is selected.
        Dim objItem As GridItem = CUi.Find(Of PropertyGrid)(objView, "pgdSetting").SelectedGridItem
        Do While objItem.Parent IsNot Nothing
            objItem = objItem.Parent
        Loop
        For Each strLabel As String In strPath.Split("/"c)
            ' Each item on the way is expanded, as a user opening it would do, before its children
            ' are searched.
            objItem.Expanded = True
            ' Single throws InvalidOperationException when no child or more than one child has the
            ' label. Each path step must therefore match exactly one label, and list entries are
            ' labelled like "[0]".
            objItem = objItem.GridItems.Cast(Of GridItem)().Single(Function(objChild) objChild.Label = strLabel)
        Next
        Return objItem
    End Function

    ''' <summary>
    ''' Enters a value in the grid as its edit box does when the user types it and presses Enter:
    ''' the item is selected and takes the text (converted, set, PropertyValueChanged raised).
    ''' </summary>
    Private Sub EnterInGrid(ByVal objView As Control, ByVal strPath As String, ByVal strValue As String)
        Dim objItem As GridItem = GridItemAt(objView, strPath)
        ' The item is selected first, as it would be before a user types into its edit box.
        objItem.Select()
        ' The second slot receives the by-reference message that SetValue gives when the item
        ' refuses the text.
        Dim objArgs() As Object = {strValue, Nothing}
        ' SetValue is found on the item's runtime type by reflection. Invoke copies the
        ' by-reference result back into objArgs. VB evaluates arguments left to right, so the
        ' message text is built after Invoke has filled objArgs(1).
        Assert.IsTrue(CBool(objItem.GetType().GetMethod("SetValue").Invoke(objItem, objArgs)), strPath & ": " & CStr(objArgs(1)))
        ' DoEvents lets queued window messages run, so the node marks and the error label that the
        ' change triggers are in place before the caller's asserts.
        Application.DoEvents()
    End Sub

    ''' <summary>Sets the text field at the path of field names and list positions ("A/List/[2]/B").</summary>
    Private Shared Sub SetField(ByVal objRoot As Object, ByVal strPath As String, ByVal strValue As String)
        ' For example, "Ldap/ServerList/[4]/MaxResult" splits into four names. The first three are
        ' walked, and the last one is set.
        Dim strNames() As String = strPath.Split("/"c)
        For intIndex As Integer = 0 To strNames.Length - 2
            If strNames(intIndex).StartsWith("[") Then
                ' A bracketed name indexes the current object as an IList, so "[4]" takes the
                ' fifth entry, which must already exist.
                objRoot = DirectCast(objRoot, IList)(CInt(strNames(intIndex).Trim("["c, "]"c)))
            Else
                ' GetField with only a name finds public fields, so each step must be a public
                ' field, not a property. A name that is not found gives Nothing, and the next step
                ' then fails.
                objRoot = objRoot.GetType().GetField(strNames(intIndex)).GetValue(objRoot)
            End If
        Next
        ' The value is always a String, so the final field must accept one. Otherwise
        ' FieldInfo.SetValue throws ArgumentException.
        objRoot.GetType().GetField(strNames(strNames.Length - 1)).SetValue(objRoot, strValue)
    End Sub
#End Region

End Class
