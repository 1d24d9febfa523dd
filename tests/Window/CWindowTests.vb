Imports System.IO
Imports System.Reflection
Imports DRADEVIO.bt.psa.v2.BackupV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ResultReceiver
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AddressSetting
Imports NodeType = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.CR1Ph30PluginTypes.FunctionTreeNodeType

''' <summary>The device window's own jobs: open, device views, menus, load, write, address clear, close.</summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CWindowTests
    Inherits CBedFixture

    <Test()> _
    Public Sub Open_CaptionAndTreeFollowTheLoadedFunctions()
        myBed.MakeDevice("mfp1")
        ' Only the host name is passed here, unlike the "--host" form used below.
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        ' The caption joins the last-access texts of the loaded functions with "/", in this order.
        ' It then adds " - Group:Register:" and the host name.
        Assert.AreEqual(CUi.Text("Message_LastAccess_AddressSetting") & "/" & CUi.Text("Message_LastAccess_AuthSetting") & "/" & _
                        CUi.Text("Message_LastAccess_AdminSetting") & " - Group:Register:mfp1", objWindow.Text)
        Dim objTree As TreeView = CUi.Tree(objWindow)
        ' With every function loaded there are five roots in this order. The device info root
        ' holds system and counter, and the auth root holds account and user.
        CollectionAssert.AreEqual(New NodeType() {NodeType.DeviceInfoRootType, NodeType.AuthRootType, NodeType.AddressRootType, _
                                                  NodeType.BoxRootType, NodeType.AdminRootType}, Tags(objTree.Nodes))
        CollectionAssert.AreEqual(New NodeType() {NodeType.DeviceSystemType, NodeType.DeviceCounterType}, Tags(objTree.Nodes(0).Nodes))
        CollectionAssert.AreEqual(New NodeType() {NodeType.AuthAccountType, NodeType.AuthUserType}, Tags(objTree.Nodes(1).Nodes))
        ' Only the number of address children is checked, not their types.
        Assert.AreEqual(6, objTree.Nodes(2).Nodes.Count)

        ' Only the address book loaded: no authentication or administration branch.
        Dim objAddressOnly As FDeviceView = myBed.OpenWindow("--host", "mfp1", "--functions", "Address")
        ' With the address book alone, the caption names just its last-access text.
        Assert.AreEqual(CUi.Text("Message_LastAccess_AddressSetting") & " - Group:Register:mfp1", objAddressOnly.Text)
        CollectionAssert.AreEqual(New NodeType() {NodeType.DeviceInfoRootType, NodeType.AddressRootType, NodeType.BoxRootType}, Tags(CUi.Tree(objAddressOnly).Nodes))

        ' A local file, named by its register name.
        Dim objLocal As FDeviceView = myBed.OpenWindow("--local", NewLocalFile("local1.bin", Nothing), "--register", "Local1", "--functions", "Address,UserAuth")
        ' A local file has no host, so the caption ends after the register name's colon.
        StringAssert.EndsWith(" - Group:Local1:", objLocal.Text)
        ' Loading "Address,UserAuth" brings back the auth root but still no administration root.
        CollectionAssert.AreEqual(New NodeType() {NodeType.DeviceInfoRootType, NodeType.AuthRootType, NodeType.AddressRootType, _
                                                  NodeType.BoxRootType}, Tags(CUi.Tree(objLocal).Nodes))
    End Sub

    <Test()> _
    Public Sub DeviceViews_ShowTheDevicesData()
        myBed.MakeDevice("mfp1", Sub(objDevice)
                                     objDevice.FWVersion = "FW 2.10"
                                     With objDevice.AdminDeviceInfo.CounterInfo
                                         ' Both counter lists get one entry each. Their rows in
                                         ' lstCounter are checked below by position.
                                         .TotalCounterInfoList.Add(New CTypeCounterInfo With {.CounterType = "TotalAndCopiesOrPrints", .Count = "12345"})
                                         .CopyCounterInfoList.Add(New CTypeCounterInfo With {.CounterType = "Bw", .Count = "678"})
                                     End With
                                     With objDevice.DeviceData.DeviceBox
                                         .UserBoxList.Add(NewBox("7", "Sales", "alice"))
                                         .UserBoxList.Add(NewBox("3", "Board", "bob"))
                                         ' The relay box has no user name.
                                         .RelayBoxList.Add(NewBox("9", "Relay", ""))
                                     End With
                                 End Sub)
        ' The register name given here is the first value shown in the basic info list.
        Dim objWindow As FDeviceView = myBed.OpenWindow("--host", "mfp1", "--register", "Front desk")

        Dim objInfo As ListView = CUi.Find(Of ListView)(CUi.ShowView(objWindow, NodeType.DeviceInfoRootType), "lstDeviceBasicInfo")
        ' Column 1 holds the values: register name, group, model and host.
        CollectionAssert.AreEqual(New String() {"Front desk", "Group", "Generic 35C-1", "mfp1"}, CUi.Column(objInfo, 1))

        Dim objSystem As Control = CUi.ShowView(objWindow, NodeType.DeviceSystemType)
        CollectionAssert.AreEqual(New String() {"Generic 35C-1", "FW 2.10"}, CUi.Column(CUi.Find(Of ListView)(objSystem, "lstFWVersion"), 1))
        ' The option list has five rows, although the device sets no options.
        Assert.AreEqual(5, CUi.Find(Of ListView)(objSystem, "lstOption").Items.Count)

        Dim objCounters As ListView = CUi.Find(Of ListView)(CUi.ShowView(objWindow, NodeType.DeviceCounterType), "lstCounter")
        Assert.AreEqual("12345", objCounters.Items(0).SubItems(3).Text)
        ' The copy counter's Bw entry lands at row 5. Its label is the resolved text of that key,
        ' and its count is in column 3, the same column as the total.
        Assert.AreEqual(CUi.Text("Message_Counter_CopyCounter.Bw"), objCounters.Items(5).SubItems(2).Text)
        Assert.AreEqual("678", objCounters.Items(5).SubItems(3).Text)

        Dim objBoxView As Control = CUi.ShowView(objWindow, NodeType.BoxRootType)
        ' Boxes are listed by ID, 3 before 7, although 7 was added first. The user column follows
        ' the same order.
        CollectionAssert.AreEqual(New String() {"3", "7"}, CUi.Column(CUi.Find(Of ListView)(objBoxView, "lstBox"), 0))
        CollectionAssert.AreEqual(New String() {"bob", "alice"}, CUi.Column(CUi.Find(Of ListView)(objBoxView, "lstBox"), 3))
        ' The label starts with "3 / 1000": three boxes, against 1000.
        StringAssert.StartsWith("3 / 1000", CUi.Find(Of Label)(objBoxView, "lblBoxItemCount").Text)
    End Sub

    <Test()> _
    Public Sub Menus_FollowTheSelectedNode()
        ' Only speed dial slot 0 is registered, with number 1.
        myBed.MakeDevice("mfp1", Sub(objDevice) objDevice.DeviceData.Address.AbbrCollection(0) = NewAbbr(1, "Alice", "alice@example.com"))
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")

        CUi.ShowView(objWindow, NodeType.DeviceInfoRootType)
        ' On the device info root the only enabled item is export all.
        CollectionAssert.AreEqual(New String() {"mnuFileExportAll"}, EnabledItems(objWindow))

        ' A registered speed dial selected: its imports and export, edit, copy and search.
        Dim objDials As MfpAbbrSetting = DirectCast(CUi.ShowView(objWindow, NodeType.AddressSpeedDialType), MfpAbbrSetting)
        ' Row 0 is the registered speed dial, so modify, remove, copy and the address clear are
        ' all on.
        CUi.SelectRows(objDials, "lstDial", 0)
        CollectionAssert.AreEqual(New String() {"mnuFileImportFromFile", "mnuFileImportFromLDAP", "mnuFileImportFromDevice", _
                                                "mnuFileImportFromFileAll", "mnuFileExportAddress", "mnuFileExportAll", "mnuEditModify", _
                                                "mnuEditRemove", "mnuEditCopy", "mnuEditSearch", "mnuAddressSettingClear"}, EnabledItems(objWindow))
        ' After copying, selecting the empty row 1 leaves modify, paste and search on among the
        ' Edit items. Remove and copy are off for an empty slot.
        CUi.Click(CUi.MenuItem(objWindow, "mnuEditCopy"))
        CUi.SelectRows(objDials, "lstDial", 1)
        CollectionAssert.AreEqual(New String() {"mnuEditModify", "mnuEditPaste", "mnuEditSearch"}, EnabledItems(objWindow).Where(Function(s) s.StartsWith("mnuEdit")).ToArray())

        ' Accounts: add, list columns, limits and counter clear; the mode change only at the root.
        CUi.ShowView(objWindow, NodeType.AuthAccountType)
        ' Only a subset is checked: other items may also be enabled on the account screen.
        CollectionAssert.IsSubsetOf(New String() {"mnuEditAdd", "mnuListColumnSetting", "mnuSettingLimitTrack", "mnuClearCounterTrack"}, EnabledItems(objWindow))
        CollectionAssert.DoesNotContain(EnabledItems(objWindow), "mnuAuthModeChange")
        CUi.ShowView(objWindow, NodeType.AuthRootType)
        ' The mode change is offered at the auth root but not at the account node.
        CollectionAssert.Contains(EnabledItems(objWindow), "mnuAuthModeChange")

        ' A title that is not the default: Edit > Set default makes it the default, an edit.
        Dim objTitles As Control = CUi.ShowView(objWindow, NodeType.AddressTitleType)
        ' Row 1 is not the default, so Set default is offered next to Modify.
        CUi.SelectRows(objTitles, "lstTitle", 1)
        CollectionAssert.AreEqual(New String() {"mnuEditModify", "mnuEditSetDefault"}, EnabledItems(objWindow).Where(Function(s) s.StartsWith("mnuEdit")).ToArray())
        CUi.Click(CUi.MenuItem(objWindow, "mnuEditSetDefault"))
        ' Setting a default counts as an edit: it marks the title node with the update text and
        ' enables writing.
        StringAssert.Contains("(" & CUi.Text("EditMode_Update"), CUi.Node(objWindow, NodeType.AddressTitleType).Text)
        Assert.IsTrue(CUi.MenuItem(objWindow, "mnuWriteToDevice").Enabled)
    End Sub

    <Test()> _
    Public Sub LoadAgainAndWrite_DeviceReadsBack_TreeMarksAndNotifiesHost()
        myBed.MakeDevice("mfp1", Sub(objDevice) objDevice.DeviceData.Address.AbbrCollection(0) = NewAbbr(1, "Alice", "alice@example.com"))
        ' The plugin is built without a window, so the receiver can be attached before the form
        ' exists. This way the notice from the first load is counted.
        Dim objPlugin As CR1Ph30Plugin = myBed.Plugin("--host", "mfp1")
        Dim objReceiver As New CReceiver
        objPlugin.Receiver = objReceiver
        Using objWindow As FDeviceView = DirectCast(objPlugin.GetDeviceInfoForm(), FDeviceView)
            objWindow.Show()
            ' Pending messages are processed after Show, so the first load finishes before the
            ' count is read.
            Application.DoEvents()
            Assert.AreEqual(1, objReceiver.Notified, "notified after the first load")

            ' The device changes; loading again shows it.
            myBed.MakeDevice("mfp1", Sub(objDevice)
                                         objDevice.DeviceData.Address.AbbrCollection(0) = NewAbbr(1, "Alice", "alice@example.com")
                                         objDevice.DeviceData.Address.AbbrCollection(4) = NewAbbr(5, "Bob", "bob@example.com")
                                     End Sub)
            ' The speed dial screen is selected before the reload, so the reload has a selected
            ' screen to build again.
            Dim objDials As Control = CUi.ShowView(objWindow, NodeType.AddressSpeedDialType)
            CUi.Click(CUi.MenuItem(objWindow, "mnuLoadFromDevice"))
            Assert.AreEqual(2, objReceiver.Notified, "notified after loading again")
            Assert.AreEqual("Bob", objWindow.TargetDevice.DeviceData.Address.AbbrCollection(4).Name)
            ' The reload replaces the screen, so the view is read again instead of reusing the
            ' earlier reference.
            objDials = CUi.View(objWindow)
            Assert.IsInstanceOf(Of MfpAbbrSetting)(objDials, "the selected node's screen, made anew")
            ' Column 2 of the new list holds the names, including the one that was added.
            StringAssert.Contains("Bob", String.Join("|", CUi.Column(CUi.Find(Of ListView)(objDials, "lstDial"), 2)))

            ' An edit marks its node and its parent and enables writing; the write clears the marks.
            Assert.IsFalse(CUi.Find(Of Button)(objWindow, "btnWrite_AcsD").Enabled, "nothing to write")
            ' Clearing the address book is the edit here. It marks the speed dial node and its
            ' address root, makes the node bold, and enables writing.
            CUi.Click(CUi.MenuItem(objWindow, "mnuAddressSettingClear"))
            Dim strEdited As String = "(" & CUi.Text("EditMode_Update")
            StringAssert.Contains(strEdited, CUi.Node(objWindow, NodeType.AddressSpeedDialType).Text)
            StringAssert.Contains(strEdited, CUi.Node(objWindow, NodeType.AddressRootType).Text)
            Assert.IsTrue(CUi.Node(objWindow, NodeType.AddressSpeedDialType).NodeFont.Bold)
            Assert.IsTrue(CUi.MenuItem(objWindow, "mnuWriteToDevice").Enabled)
            ' The write sends a third notice, leaves no registered speed dial in the bed's device,
            ' and restores the node's plain text.
            CUi.Click(objWindow, "btnWrite_AcsD")
            Assert.AreEqual(3, objReceiver.Notified, "notified after the write")
            Assert.IsFalse(myBed.DeviceData("mfp1").Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Any(Function(a) a.IsEntry()))
            Assert.AreEqual(CUi.Text("TreeItem_AddressSetting"), CUi.Node(objWindow, NodeType.AddressSpeedDialType).Text)
            Assert.IsFalse(CUi.MenuItem(objWindow, "mnuWriteToDevice").Enabled)
        End Using
    End Sub

    <Test()> _
    Public Sub Write_AnErrorAnywhereKeepsWritingOff()
        ' A user read with no name is in error; an address edit does not make the device writable.
        myBed.MakeDevice("mfp1", Sub(objDevice)
                                     With objDevice.DeviceData.Authentication
                                         .AuthSetting.AuthMode.AuthType = "Device"
                                         .UserCollection.Add(NewUser("", "alice123"))
                                     End With
                                     objDevice.DeviceData.Address.AbbrCollection(0) = NewAbbr(1, "Alice", "alice@example.com")
                                 End Sub)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        CUi.ShowView(objWindow, NodeType.AddressRootType)
        CUi.Click(CUi.MenuItem(objWindow, "mnuAddressSettingClear"))
        Dim objAuthNode As TreeNode = CUi.Node(objWindow, NodeType.AuthRootType)
        ' The auth root carries the error mark in italics, while the address root carries an
        ' update mark. Writing stays off from both the button and the menu.
        StringAssert.Contains("(" & CUi.Text("EditMode_Error"), objAuthNode.Text)
        Assert.IsTrue(objAuthNode.NodeFont.Italic)
        StringAssert.Contains("(" & CUi.Text("EditMode_Update"), CUi.Node(objWindow, NodeType.AddressRootType).Text)
        Assert.IsFalse(CUi.Find(Of Button)(objWindow, "btnWrite_AcsD").Enabled)
        Assert.IsFalse(CUi.MenuItem(objWindow, "mnuWriteToDevice").Enabled)
    End Sub

    <Test()> _
    Public Sub AddressClear_ClearsEverySlot_WrittenToTheLocalFile()
        ' The local file starts with two speed dials and one group.
        Dim strFile As String = NewLocalFile("local1.bin", Sub(objData)
                                                                objData.Address.AbbrCollection(0) = NewAbbr(1, "Alice", "alice@example.com")
                                                                objData.Address.AbbrCollection(9) = NewAbbr(10, "Bob", "bob@example.com")
                                                                ' A group counts as registered by its name plus the
                                                                ' NoEditData flag.
                                                                objData.Address.GroupAbbrCollection(2).Name = "Team"
                                                                objData.Address.GroupAbbrCollection(2).EditFlag = Device.Common.CEnumDefine.EEditFlag.NoEditData
                                                            End Sub)
        ' The file is opened with only the address book loaded.
        Dim objPlugin As CR1Ph30Plugin = myBed.Plugin("--local", strFile, "--functions", "Address")
        Dim objReceiver As New CReceiver
        objPlugin.Receiver = objReceiver
        Using objWindow As FDeviceView = DirectCast(objPlugin.GetDeviceInfoForm(), FDeviceView)
            objWindow.Show()
            Application.DoEvents()
            ' With the address book alone on a local file, the host still hears of the access date.
            Assert.AreEqual(1, objReceiver.Notified, "notified after the first load")
            ' Clearing the address book empties both the speed dials and the groups. It also marks
            ' the group node with the update text.
            CUi.ShowView(objWindow, NodeType.AddressRootType)
            CUi.Click(CUi.MenuItem(objWindow, "mnuAddressSettingClear"))
            With objWindow.TargetDevice.DeviceData.Address
                Assert.IsFalse(.AbbrCollection.Cast(Of Device.Address.CAbbr)().Any(Function(a) a.IsEntry()), "speed dials cleared")
                Assert.IsFalse(.GroupAbbrCollection.Cast(Of Device.Address.CGroupAbbr)().Any(Function(g) g.IsEntry()), "groups cleared")
            End With
            StringAssert.Contains("(" & CUi.Text("EditMode_Update"), CUi.Node(objWindow, NodeType.AddressGroupType).Text)

            CUi.Click(objWindow, "btnWrite_AcsD")
            ' NewLocalFile returns the name only, so the path is rebuilt from the data folder. The
            ' file is then read back with the bed's key.
            Dim objSaved As CDevice = CBackupDataFactory.LoadFromFileWithCrypto(Path.Combine(myBed.DataFolder, strFile), CTestBed.Key).MfpDataList(0).IntegratedMfpData.Device
            Assert.AreEqual("", objSaved.DeviceData.Address.AbbrCollection(0).Name)
            Assert.AreEqual("", objSaved.DeviceData.Address.AbbrCollection(9).Name)
            ' Every slot that held data is saved back with an empty name.
            Assert.AreEqual("", objSaved.DeviceData.Address.GroupAbbrCollection(2).Name)
        End Using
    End Sub

    <Test()> _
    Public Sub FileClose_ClosesTheWindow()
        myBed.MakeDevice("mfp1")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        CUi.Click(CUi.MenuItem(objWindow, "mnuFileClose"))
        ' File > Close disposes the form.
        Assert.IsTrue(objWindow.IsDisposed)
    End Sub

#Region "Helpers"
    ''' <summary>Counts the host's notices of a changed management info.</summary>
    Private Class CReceiver
        Implements IDeviceManagementReceiver

        ''' <summary>
        ''' Raised by one on each call of ChangeDeviceManagement, so tests compare it against the
        ''' number of loads and writes so far.
        ''' </summary>
        Public Notified As Integer

        Public Sub ChangeDeviceManagement(ByVal deviceManagementInfo As CDeviceManagementInfo) Implements IDeviceManagementReceiver.ChangeDeviceManagement
            Notified += 1
        End Sub
    End Class

    ''' <summary>
    ''' A new local file in the bed's data folder, as the host makes one (the fax-type dialog
    ''' answered with OK), its data changed by the action given; its name.
    ''' </summary>
    Private Function NewLocalFile(ByVal strName As String, ByVal objChange As Action(Of Device.CDeviceData)) As String
        ' The full path is used for saving, but only the name is returned. Callers either pass the
        ' name as "--local" or combine it with the data folder again.
        Dim strPath As String = Path.Combine(myBed.DataFolder, strName)
        ' The dialog handler is set before SaveLocalFile, so the dialog it shows is answered with
        ' OK.
        CUi.OnDialog(Of FLocalFileSetting)(Sub(objDialog) CUi.Click(objDialog, "btnOK"))
        Assert.IsTrue(myBed.Plugin().SaveLocalFile("", "", strPath, CTestBed.Key), "a new local file")
        ' Passing Nothing leaves the file as created, with no reload or save.
        If objChange IsNot Nothing Then
            Dim objContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(strPath, CTestBed.Key)
            With objContainer.MfpDataList(0).IntegratedMfpData.Device
                ' The change is made on DeviceDataB02. It is then copied into DeviceData and
                ' DeviceDataB01, so all three hold the same data before saving.
                objChange(.DeviceDataB02)
                .DeviceData = .DeviceDataB02.Copy()
                .DeviceDataB01 = .DeviceDataB02.Copy()
            End With
            ' The changed container is saved back over the same file with the same key.
            Assert.IsTrue(CBackupDataFactory.SaveWithCryptoTo(objContainer, strPath, CTestBed.Key))
        End If
        Return strName
    End Function

    Private Function NewBox(ByVal strID As String, ByVal strName As String, ByVal strUser As String) As CBoxInfo
        Dim objBox As New CBoxInfo
        objBox.BoxID = strID
        objBox.ComInf.BoxName = strName
        ' Every box made here has the "Public" attribute; only the ID, name and user differ.
        objBox.ComInf.BoxAttribute.Attribute = "Public"
        objBox.CreateInf.UserName = strUser
        Return objBox
    End Function

    Private Function Tags(ByVal objNodes As TreeNodeCollection) As NodeType()
        ' Each node's Tag is cast to the node type, so every node in the collection must carry
        ' one.
        Return objNodes.Cast(Of TreeNode)().Select(Function(n) CType(n.Tag, NodeType)).ToArray()
    End Function

    ''' <summary>The names of the enabled leaf items of the File and Edit menus, in menu order (load and close left out).</summary>
    Private Function EnabledItems(ByVal objWindow As FDeviceView) As String()
        Dim objNames As New List(Of String)
        ' The menu items are reached as the form's non-public instance properties of type
        ' MenuItem.
        For Each objProperty As PropertyInfo In GetType(FDeviceView).GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic)
            If objProperty.PropertyType Is GetType(MenuItem) Then
                Dim objItem As MenuItem = DirectCast(objProperty.GetValue(objWindow, Nothing), MenuItem)
                ' Only enabled leaf items count: those with no sub-items that are not "-"
                ' separators. Load and close are left out as well.
                If objItem.Enabled AndAlso objItem.MenuItems.Count = 0 AndAlso objItem.Text <> "-" AndAlso _
                   objProperty.Name <> "mnuLoadFromDevice" AndAlso objProperty.Name <> "mnuFileClose" Then
                    objNames.Add(objProperty.Name)
                End If
            End If
        Next
        ' The result holds the property names, such as "mnuEditCopy", not the menu texts.
        Return objNames.ToArray()
    End Function
#End Region

End Class
