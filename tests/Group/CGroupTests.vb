Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AddressSetting
Imports GroupEdit = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.Group.FSingleEdit
Imports GroupMode = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.Group.FSelectMode
Imports NodeType = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.CR1Ph30PluginTypes.FunctionTreeNodeType

''' <summary>
''' The group list of the device window: list, search, new group, members, delete, copy and paste,
''' tree mark and write, each through the screen's own buttons and dialogs.
''' </summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CGroupTests
    Inherits CBedFixture

    ''' <summary>
    ''' The device window each test opens through OpenGroups. Groups and the write button work on
    ''' it, and every test calls OpenGroups before touching it.
    ''' </summary>
    Private myWindow As FDeviceView
    ''' <summary>
    ''' The group-list page shown inside the window; List and the page's buttons are looked up on
    ''' it.
    ''' </summary>
    Private myView As MfpGroupSetting

#Region "Helpers"
    ''' <summary>
    ''' A device with e-mail speed dials 3 and 12, box speed dials 20 and 21, group 1 "Sales"
    ''' (3 and 12) and program key 1 sending to group 1; the window opened on its group list.
    ''' </summary>
    Private Sub OpenGroups(Optional ByVal objChange As Action(Of CDevice) = Nothing)
        ' Collection indexes are zero-based slots while speed-dial numbers start at 1: slot 2
        ' holds speed dial 3, slot 11 holds 12, and slots 19 and 20 hold boxes 20 and 21. Group
        ' slot 0 is group 1, and program key slot 0 sends to it through GroupAbbrNo "1".
        ' NoEditData marks both as already on the device, so later edits show up as updates or
        ' deletes.
        myBed.MakeDevice("mfp1", Sub(objDevice)
                                     With objDevice.DeviceData.Address
                                         .AbbrCollection(2) = CTestData.NewAbbr(3, "Alice", "alice@example.com")
                                         .AbbrCollection(11) = CTestData.NewAbbr(12, "Bob", "bob@example.com")
                                         .AbbrCollection(19) = NewBoxAbbr(20, "Box A")
                                         .AbbrCollection(20) = NewBoxAbbr(21, "Box B")
                                         With .GroupAbbrCollection(0)
                                             .Name = "Sales"
                                             .SendGroup = "Scan"
                                             .AbbrNoList.Add("3")
                                             .AbbrNoList.Add("12")
                                             .EditFlag = CEnumDefine.EEditFlag.NoEditData
                                         End With
                                         With .ProgramKeyCollection(0)
                                             .Name = "To sales"
                                             .SendConfiguration.SendGroup = "Scan"
                                             .SendConfiguration.AddressInfo.SendMode = "GroupAbbr"
                                             .SendConfiguration.AddressInfo.GroupAbbrNo = "1"
                                             .EditFlag = CEnumDefine.EEditFlag.NoEditData
                                         End With
                                     End With
                                     ' The optional change runs after the common entries are in
                                     ' place, so a test can add speed dials or override a slot
                                     ' before the window reads the data.
                                     If objChange IsNot Nothing Then objChange(objDevice)
                                 End Sub)
        myWindow = myBed.OpenWindow("mfp1")
        ' Selecting the group node in the function tree shows the MfpGroupSetting page, which
        ' holds lstGroup.
        myView = CUi.ShowNode(Of MfpGroupSetting)(myWindow, NodeType.AddressGroupType)
    End Sub

    ''' <summary>
    ''' A box speed dial: SendMode "Box" with the box name equal to its display name. These are the
    ''' entries of which the member dialog allows only one per group.
    ''' </summary>
    Private Shared Function NewBoxAbbr(ByVal intNo As Integer, ByVal strName As String) As CAbbr
        Dim objAbbr As CAbbr = CTestData.NewAbbr(intNo, strName, "")
        objAbbr.SendConfiguration.AddressInfo.SendMode = "Box"
        objAbbr.SendConfiguration.AddressInfo.BoxMode.Name = strName
        Return objAbbr
    End Function

    ''' <summary>The rows of the dialog's speed-dial list whose name is given.</summary>
    Private Shared Function RowsNamed(ByVal objList As ListView, ByVal ParamArray strNames() As String) As Integer()
        ' Column 2 holds the name. The result is row indexes in list order for CUi.SelectRows, and
        ' a name with no row simply adds no index.
        Return (From objItem As ListViewItem In objList.Items.Cast(Of ListViewItem)() _
                Where strNames.Contains(objItem.SubItems(2).Text) Select objItem.Index).ToArray()
    End Function

    Private ReadOnly Property Groups() As CGroupAbbrCollection
        Get
            ' Reads the window's working copy of the device data, not what the device stores, so
            ' edits are visible before they are written.
            Return myWindow.TargetDevice.DeviceData.Address.GroupAbbrCollection
        End Get
    End Property

    Private ReadOnly Property List() As ListView
        Get
            Return CUi.Find(Of ListView)(myView, "lstGroup")
        End Get
    End Property
#End Region

    <Test()> _
    Public Sub List_ShowsEachGroupWithItsMembers()
        OpenGroups()
        ' One row per slot, 100 in all, empty slots included.
        Assert.AreEqual(100, List.Items.Count, "every slot")
        Dim objRow As ListViewItem = List.Items(0)
        Assert.AreEqual("Sales", objRow.SubItems(2).Text)
        ' The member column joins the speed-dial numbers padded to four digits with ", ", so
        ' members "3" and "12" show as "0003, 0012".
        Assert.AreEqual("0003, 0012", objRow.SubItems(3).Text)
        Assert.AreEqual("", List.Items(1).SubItems(2).Text)
    End Sub

    <Test()> _
    Public Sub Search_SelectsTheGroupOfTheKeyword()
        OpenGroups()
        ' Row 5 is selected first so the search has to move the selection. "sal" matches part of
        ' "Sales", the only group with a name.
        CUi.SelectRows(List, 5)
        ' The handler is registered before the click that opens the modal find dialog, because the
        ' click does not return until the dialog closes.
        CUi.OnDialog(Of GUI.Common.FFindKeyWord)(Sub(objFind)
                                                     CUi.Find(Of TextBox)(objFind, "txtFindWord").Text = "sal"
                                                     CUi.Click(objFind, "btnFind_AcsD")
                                                     CUi.Click(objFind, "btnClose")
                                                 End Sub)
        CUi.Click(myView, "btnFind_AcsD")
        Assert.AreEqual(New Integer() {0}, List.SelectedIndices.Cast(Of Integer)().ToArray())
    End Sub

    <Test()> _
    Public Sub NewGroup_InAnEmptySlot()
        Dim intShown As Integer
        ' Fax support is switched on and a fax speed dial 30 is put in slot 29, so the fax group
        ' type can be chosen and has a fax entry to add.
        OpenGroups(Sub(objDevice)
                       objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Fax = Boolean.TrueString
                       Dim objFax As CAbbr = CTestData.NewAbbr(30, "Fax C", "")
                       objFax.SendConfiguration.AddressInfo.SendMode = "Fax"
                       objDevice.DeviceData.Address.AbbrCollection(29) = objFax
                   End Sub)
        ' Row 2 is an empty slot, so editing first asks for the group type and then opens the edit
        ' dialog. The two handlers are registered in that order.
        CUi.SelectRows(List, 2)
        CUi.OnDialog(Of GroupMode)(Sub(objMode)
                                       CUi.Find(Of RadioButton)(objMode, "rdoFaxGroup_Acs").Checked = True
                                       CUi.Click(objMode, "btnOK")
                                   End Sub)
        CUi.OnDialog(Of GroupEdit)(Sub(objEdit)
                                       Dim objList As ListView = CUi.Find(Of ListView)(objEdit, "lstAbbr")
                                       ' Five entries are offered: e-mail 3 and 12, boxes 20 and
                                       ' 21, and fax 30. The assertion below confirms that a fax
                                       ' group takes all three kinds.
                                       intShown = objList.Items.Count
                                       CUi.Find(Of Control)(objEdit, "txtName").Text = "Office"
                                       ' Bob (12) and Fax C (30) are moved into the members with
                                       ' the select button before OK.
                                       CUi.SelectRows(objList, RowsNamed(objList, "Bob", "Fax C"))
                                       CUi.Click(objEdit, "btnSelect_Acs")
                                       CUi.Click(objEdit, "btnOK")
                                   End Sub)
        CUi.Click(myView, "btnEdit_AcsD")

        ' The new group 3 in slot 2 is typed Fax and Monochrome, lists its members by number as
        ' "12" and "30", and is flagged CreateData because the slot was empty.
        Assert.AreEqual(5, intShown, "the speed dials a fax group takes: e-mail, box and fax")
        With Groups(2)
            Assert.AreEqual("Office", .Name)
            Assert.AreEqual("Fax", .SendGroup)
            Assert.AreEqual("Monochrome", .Model)
            Assert.AreEqual(New String() {"12", "30"}, .AbbrNoList.ToArray())
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .EditFlag)
        End With
        Assert.AreEqual("0012, 0030", List.Items(2).SubItems(3).Text)
    End Sub

    <Test()> _
    Public Sub NewGroup_WithoutANameIsRefused()
        OpenGroups()
        CUi.SelectRows(List, 2)
        ' OK on the type dialog keeps whatever type it preselects; only the name matters here.
        CUi.OnDialog(Of GroupMode)(Sub(objMode) CUi.Click(objMode, "btnOK"))
        CUi.OnDialog(Of GroupEdit)(Sub(objEdit)
                                       Dim objList As ListView = CUi.Find(Of ListView)(objEdit, "lstAbbr")
                                       CUi.SelectRows(objList, RowsNamed(objList, "Alice"))
                                       CUi.Click(objEdit, "btnSelect_Acs")
                                       ' OK is deferred so the refusal message can be answered.
                                       ' The handler then expects the edit dialog to appear again
                                       ' and cancels it, which ends the edit without a group.
                                       CUi.ClickLater(objEdit, "btnOK", Sub() CUi.OnDialog(Of GroupEdit)(Sub(objAgain) CUi.Click(objAgain, "btnCancel")))
                                   End Sub)
        ' Answers the one message box the refused OK raises; its text is checked below.
        CUi.OnMessage()
        CUi.Click(myView, "btnEdit_AcsD")

        Assert.AreEqual(1, CUi.Messages.Count)
        StringAssert.Contains("must be entered", CUi.Messages(0))
        ' After the cancel, slot 2 holds no group and no send group.
        Assert.IsFalse(Groups(2).IsExist(), "the slot stays empty")
        Assert.AreEqual("", Groups(2).SendGroup)
    End Sub

    <Test()> _
    Public Sub SelectMembers_AtMostOneBoxAndTheLimit()
        Dim intMarked As Integer
        ' Adds e-mail speed dials 101 to 201 in slots 100 to 200, which is 101 entries all named
        ' starting with "Many".
        OpenGroups(Sub(objDevice)
                       For i As Integer = 100 To 200
                           objDevice.DeviceData.Address.AbbrCollection(i) = CTestData.NewAbbr(i + 1, "Many" & i, "m" & i & "@example.com")
                       Next
                   End Sub)
        CUi.SelectRows(List, 0)
        CUi.OnDialog(Of GroupEdit)(Sub(objEdit)
                                       Dim objList As ListView = CUi.Find(Of ListView)(objEdit, "lstAbbr")
                                       ' Selecting both boxes at once breaks the one-box rule, so
                                       ' neither is added and group 1 keeps its two members.
                                       CUi.SelectRows(objList, RowsNamed(objList, "Box A", "Box B"))
                                       CUi.ClickLater(objEdit, "btnSelect_Acs", _
                                           Sub()
                                               ' Group 1 already has 2 members, and adding the 101
                                               ' "Many" entries would make 103. That is 3 over the
                                               ' limit of 100, so the whole selection is refused
                                               ' and the marked count stays 2.
                                               Dim intMany() As Integer = (From objItem As ListViewItem In objList.Items.Cast(Of ListViewItem)() _
                                                                           Where objItem.SubItems(2).Text.StartsWith("Many") Select objItem.Index).ToArray()
                                               CUi.SelectRows(objList, intMany)
                                               CUi.ClickLater(objEdit, "btnSelect_Acs", _
                                                   Sub()
                                                       intMarked = CountMarked(objList)
                                                       CUi.Click(objEdit, "btnCancel")
                                                   End Sub)
                                           End Sub)
                                   End Sub)
        ' One queued answer for each of the two warnings: one box, then the member limit.
        CUi.OnMessage()
        CUi.OnMessage()
        CUi.Click(myView, "btnEdit_AcsD")

        Assert.AreEqual(2, CUi.Messages.Count, String.Join(" | ", CUi.Messages))
        StringAssert.Contains("one box", CUi.Messages(0))
        StringAssert.Contains("3 more than the limit of 100", CUi.Messages(1))
        Assert.AreEqual(2, intMarked, "only the members so far")
        ' Cancelling the dialog leaves group 1's stored members untouched.
        Assert.AreEqual(2, Groups(0).AbbrNoList.Count)
    End Sub

    Private Shared Function CountMarked(ByVal objList As ListView) As Integer
        ' A member row is marked by text in its first column; non-members have it empty.
        Return objList.Items.Cast(Of ListViewItem)().Count(Function(objItem) objItem.Text <> "")
    End Function

    <Test()> _
    Public Sub EditMembers_OfAGroup()
        Dim strName As String = ""
        Dim intMarked As Integer
        OpenGroups()
        CUi.SelectRows(List, 0)
        CUi.OnDialog(Of GroupEdit)(Sub(objEdit)
                                       Dim objList As ListView = CUi.Find(Of ListView)(objEdit, "lstAbbr")
                                       ' The dialog opens filled with the group: name "Sales" and
                                       ' both members marked. Unselecting Bob (12) leaves only
                                       ' "3".
                                       strName = CUi.Find(Of Control)(objEdit, "txtName").Text
                                       intMarked = CountMarked(objList)
                                       CUi.SelectRows(objList, RowsNamed(objList, "Bob"))
                                       CUi.Click(objEdit, "btnUnselect_Acs")
                                       CUi.Click(objEdit, "btnOK")
                                   End Sub)
        CUi.Click(myView, "btnEdit_AcsD")

        Assert.AreEqual("Sales", strName)
        Assert.AreEqual(2, intMarked, "its members marked")
        Assert.AreEqual(New String() {"3"}, Groups(0).AbbrNoList.ToArray())
        ' The group was NoEditData, so changing its members flags it UpdateData.
        Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, Groups(0).EditFlag)
        Assert.AreEqual("0003", List.Items(0).SubItems(3).Text)
    End Sub

    <Test()> _
    Public Sub Delete_LinkedGroupAsksAgainAndClearsTheProgramKey()
        OpenGroups()
        CUi.SelectRows(List, 0)
        ' The first answer confirms the delete. The second question appears because program key 1
        ' sends to group 1, and No there keeps the group.
        CUi.OnMessage(DialogResult.Yes)
        CUi.OnMessage(DialogResult.No)
        CUi.Click(myView, "btnDelete_Acs")
        Assert.AreEqual(2, CUi.Messages.Count, "a second question for the linked group")
        Assert.IsTrue(Groups(0).IsExist(), "No keeps the group")

        ' Answering Yes to both questions deletes the group: flag DeleteData and name cleared. The
        ' program key that sent to it is flagged DeleteData too, with its group number emptied.
        CUi.OnMessage(DialogResult.Yes)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(myView, "btnDelete_Acs")
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, Groups(0).EditFlag)
        Assert.AreEqual("", Groups(0).Name)
        With myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
            Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, .EditFlag)
            Assert.AreEqual("", .SendConfiguration.AddressInfo.GroupAbbrNo)
        End With
    End Sub

    <Test()> _
    Public Sub CopyAndPaste_IntoEmptySlots()
        ' Slot 4 gets a second group "Kept" so the paste has to run into an occupied slot.
        OpenGroups(Sub(objDevice)
                       With objDevice.DeviceData.Address.GroupAbbrCollection(4)
                           .Name = "Kept"
                           .SendGroup = "Scan"
                           .AbbrNoList.Add("3")
                           .EditFlag = CEnumDefine.EEditFlag.NoEditData
                       End With
                   End Sub)
        ' The copy takes rows 0 (Sales), 1 (empty) and 4 (Kept), and the paste starts at slot 3.
        CUi.SelectRows(List, 0, 1, 4)
        CUi.Click(myView, "btnCopy_Acs")
        CUi.SelectRows(List, 3)
        Assert.IsTrue(CUi.Find(Of Button)(myView, "btnPaste_Acs").Enabled)
        CUi.Click(myView, "btnPaste_Acs")

        ' Sales lands in slot 3, shown as 004, which is slot plus one padded to three digits, and
        ' flagged CreateData. Occupied slot 4 is skipped, so the copy of Kept goes to slot 5
        ' (006).
        Assert.AreEqual("Sales", Groups(3).Name)
        Assert.AreEqual("004", Groups(3).DispGroupAbbrNo)
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, Groups(3).EditFlag)
        Assert.AreEqual("Kept", Groups(4).Name, "a group is not overwritten")
        Assert.AreEqual("Kept", Groups(5).Name)
        Assert.AreEqual("006", Groups(5).DispGroupAbbrNo)
        Assert.AreEqual("0003, 0012", List.Items(3).SubItems(3).Text)
    End Sub

    <Test()> _
    Public Sub Edit_MarksTheTreeAndWriteStoresTheGroups()
        OpenGroups()
        Dim objNode As TreeNode = CUi.SelectNode(myWindow, NodeType.AddressGroupType)
        ' The node's text before any edit, so the change mark and its removal can both be compared
        ' against it.
        Dim strPlain As String = objNode.Text
        CUi.SelectRows(List, 0)
        CUi.OnDialog(Of GroupEdit)(Sub(objEdit)
                                       CUi.Find(Of Control)(objEdit, "txtName").Text = "Sales team"
                                       CUi.Click(objEdit, "btnOK")
                                   End Sub)
        CUi.Click(myView, "btnEdit_AcsD")
        Assert.AreNotEqual(strPlain, objNode.Text, "the node is marked")
        Assert.IsTrue(objNode.NodeFont.Bold)

        ' Writing stores the working copy on the device: the new name, the members unchanged, and
        ' the flag back to NoEditData.
        CUi.Click(myWindow, "btnWrite_AcsD")
        With myBed.DeviceData("mfp1").Address.GroupAbbrCollection(0)
            Assert.AreEqual("Sales team", .Name)
            Assert.AreEqual(New String() {"3", "12"}, .AbbrNoList.ToArray())
            Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, .EditFlag)
        End With
        ' The node is looked up again after the write instead of reusing objNode.
        objNode = CUi.SelectNode(myWindow, NodeType.AddressGroupType)
        Assert.AreEqual(strPlain, objNode.Text, "the mark is gone once written")
    End Sub

End Class
