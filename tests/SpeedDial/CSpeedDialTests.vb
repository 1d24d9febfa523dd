Imports System.Drawing
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.SpeedDial
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl

''' <summary>The speed-dial screen's jobs, each run in the device window through the screen's own buttons.</summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CSpeedDialTests
    Inherits CBedFixture

    <Test()> _
    Public Sub List_ShowsTheEntries_FilterHidesAndShowsRows()
        ' Three entries are loaded into slots 1 to 3, yet the list holds 2000 rows, so the screen
        ' shows every slot, registered or not, while the Not registered filter is on.
        myBed.MakeDevice("mfp1", Sub(dev) AddEntries(dev))
        Dim objView As MfpAbbrSetting = ShowSpeedDials(myBed.OpenWindow("mfp1"))
        Dim lstDial As ListView = CUi.Find(Of ListView)(objView, "lstDial")
        Assert.AreEqual(2000, lstDial.Items.Count)
        ' Each row is matched with StartsWith because RowText joins every column after the status,
        ' and only the leading columns are fixed here.
        StringAssert.StartsWith("0001|Alice|E-mail|alice@example.com", RowText(objView, 0))
        StringAssert.StartsWith("0003|Carol|Fax|0123", RowText(objView, 2))

        ' E-mail off hides Alice and Bob; Not registered off hides the empty slots.
        Dim clbFilter As CheckedListBox = CUi.Find(Of CheckedListBox)(objView, "clbSendModeFilter")
        ' Index 0 is taken to be the E-mail filter; unchecking it takes away Alice and Bob.
        clbFilter.SetItemChecked(0, False)
        ' Count - 1 reaches the last filter item whatever number of send modes come before it, so
        ' the test does not depend on which modes the device offers.
        clbFilter.SetItemChecked(clbFilter.Items.Count - 1, False)
        ' Of the 2000 rows, only Carol's fax entry passes both filters: the two e-mail rows and
        ' the 1997 empty slots are gone.
        Assert.AreEqual(1, lstDial.Items.Count)
        StringAssert.StartsWith("0003|Carol", RowText(objView, 0))
        ' Turning E-mail back on while Not registered stays off gives 1 + 2 = 3 rows: Carol, Alice
        ' and Bob.
        clbFilter.SetItemChecked(0, True)
        Assert.AreEqual(3, lstDial.Items.Count)
    End Sub

    <Test()> _
    Public Sub Search_SelectsTheNextRowWithTheKeyword()
        ' The search starts from row 10, an empty slot past the three entries.
        myBed.MakeDevice("mfp1", Sub(dev) AddEntries(dev))
        Dim objView As MfpAbbrSetting = ShowSpeedDials(myBed.OpenWindow("mfp1"))
        CUi.SelectRows(objView, "lstDial", 10)
        ' The handler for the keyword dialog is set up before the click on btnFind_AcsD, which is
        ' what opens that dialog. It types, runs the search and then closes the dialog.
        CUi.OnDialog(Of GUI.Common.FFindKeyWord)(Sub(f)
                                                     ' The lower-case "caro" is expected to find "Carol",
                                                     ' so the match must ignore case.
                                                     CUi.Find(Of TextBox)(f, "txtFindWord").Text = "caro"
                                                     CUi.Click(f, "btnFind_AcsD")
                                                     CUi.Click(f, "btnClose")
                                                 End Sub)
        CUi.Click(objView, "btnFind_AcsD")
        ' Row 2 lies before the starting row 10, so this result only holds if the search goes on
        ' from the top of the list after passing the last row.
        CollectionAssert.AreEqual(New Integer() {2}, CUi.Find(Of ListView)(objView, "lstDial").SelectedIndices.Cast(Of Integer)().ToArray())
        ' The delete button is checked here because the new selection comes from the search, not
        ' from a click on the list.
        Assert.IsTrue(CUi.Find(Of Button)(objView, "btnDelete_Acs").Enabled, "the buttons follow the new selection")
    End Sub

    <Test()> _
    Public Sub Add_AnEntryOfEachSendModeTheDeviceSupports_WrittenToTheDevice()
        ' Turning on i-fax and the SIP adapter and setting the network fax type to SipFax is what
        ' makes rdoIfax_Acs and rdoSipFax_Acs usable in the mode dialog. The box gives
        ' btnBrowse_AcsD something to choose.
        myBed.MakeDevice("mfp1", Sub(dev)
                                     With dev.DeviceData.DeviceAdminSetting
                                         .DeviceDetailInfo.SupportFunction.Ifax = "True"
                                         .DeviceDetailInfo.SupportFunction.SipAdapter = "True"
                                         .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                                     End With
                                     AddBox(dev, "12", "Sales")
                                 End Sub)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView As MfpAbbrSetting = ShowSpeedDials(objWindow)
        ' Rows 0 to 6 get one mode each, so slots 1 to 7 hold the seven modes in the order that
        ' the final assertion lists them.
        AddEntry(objView, 0, "rdoEmail_Acs", Sub(f) SetText(f, "ctlEmail", "txtAddress", "a@example.com"))
        AddEntry(objView, 1, "rdoFax_Acs", Sub(f) SetText(f, "ctlFax", "txtNumber", "0123"))
        AddEntry(objView, 2, "rdoSmb_Acs", Sub(f) SetText(f, "ctlSmb", "txtHost", "pc1"))
        AddEntry(objView, 3, "rdoFtp_Acs", Sub(f)
                                               SetText(f, "ctlFtp", "txtHost", "ftp1")
                                               CUi.Find(Of CheckBox)(f, "chkAnonymous_Acs").Checked = True
                                           End Sub)
        ' FSelectList is opened only by the btnBrowse_AcsD click inside the box entry's fill, so
        ' its handler must already be set up before that AddEntry. Item 0 is the only box, "12".
        CUi.OnDialog(Of FSelectList)(Sub(f)
                                         CUi.Find(Of ListView)(f, "lstSelect").Items(0).Selected = True
                                         CUi.Click(f, "btnOK")
                                     End Sub)
        AddEntry(objView, 4, "rdoBox_Acs", Sub(f) CUi.Click(f, "btnBrowse_AcsD"))
        AddEntry(objView, 5, "rdoIfax_Acs", Sub(f) SetText(f, "ctlIfax", "txtAddress", "i@example.com"))
        AddEntry(objView, 6, "rdoSipFax_Acs", Sub(f) SetText(f, "ctlSipFax", "txtPhoneNumber", "555"))
        ' The row joins box ID and name as "12:Sales". The number 0005 is row 4 plus one, and the
        ' name Entry4 comes from AddEntry.
        StringAssert.StartsWith("0005|Entry4|Box|12:Sales", RowText(objView, 4))
        Assert.AreEqual(FontStyle.Bold, SpeedDialNode(objWindow).NodeFont.Style, "the tree marks the node edited")

        ' Writing sends the window's edits to the device; the data checked afterwards is read from
        ' the bed, not from the window.
        CUi.Click(objWindow, "btnWrite_AcsD")
        Dim objAbbrs As CAbbrCollection = myBed.DeviceData("mfp1").Address.AbbrCollection
        ' Take(7) compares only the slots filled above, in slot order.
        CollectionAssert.AreEqual(New String() {"Email", "Fax", "Smb", "Ftp", "Box", "Ifax", "SipFax"}, _
                                  objAbbrs.Cast(Of CAbbr)().Take(7).Select(Function(a) a.SendConfiguration.AddressInfo.SendMode).ToArray())
        Assert.AreEqual("12", objAbbrs(4).SendConfiguration.AddressInfo.BoxMode.BoxID)
        ' The e-mail and i-fax entries both carry an address, so this capability flag is what
        ' tells them apart in the written data.
        Assert.IsTrue(objAbbrs(5).FaxConfiguration.IfaxMode.Capability.IsIfaxCapability, "the i-fax entry")
        Assert.IsFalse(objAbbrs(0).FaxConfiguration.IfaxMode.Capability.IsIfaxCapability, "the e-mail entry")
        ' After a successful write, the entries return to NoEditData and the tree node loses its
        ' bold mark.
        Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, objAbbrs(6).EditFlag)
        Assert.AreEqual(FontStyle.Regular, SpeedDialNode(objWindow).NodeFont.Style)
    End Sub

    <Test()> _
    Public Sub Add_IpAddressFaxKeepsTheModelChosenWithTheMode()
        ' Setting the network fax type to IPAddressFax is what offers rdoIPAddressFax_Acs in the
        ' mode dialog.
        myBed.MakeDevice("mfp1", Sub(dev) dev.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView As MfpAbbrSetting = ShowSpeedDials(objWindow)
        ' The optional model argument picks rdoColor_Acs in the same dialog as the mode, and it
        ' must come through as the network fax model "Color".
        AddEntry(objView, 0, "rdoIPAddressFax_Acs", Sub(f) SetText(f, "ctlIpAddrFax", "txtHost", "192.0.2.1"), "rdoColor_Acs")
        ' No write happens here, so the values are read from the window's own copy of the device
        ' data.
        With objWindow.TargetDevice.DeviceData.Address.AbbrCollection(0)
            Assert.AreEqual("IPAddressFax", .SendConfiguration.AddressInfo.SendMode)
            Assert.AreEqual("Color", .FaxConfiguration.NetworkFaxMode.Model)
            Assert.AreEqual("192.0.2.1", .SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
        End With
    End Sub

    <Test()> _
    Public Sub Add_ARequiredFieldLeftEmptyIsRefusedWithItsMessageAndFocus()
        myBed.MakeDevice("mfp1", Sub(dev) AddBox(dev, "12", "Sales"))
        Dim objView As MfpAbbrSetting = ShowSpeedDials(myBed.OpenWindow("mfp1"))
        Dim strFocus As New List(Of String)
        ' One message answer is queued before each AddEntry, because each fill below triggers
        ' exactly one refusal.
        CUi.OnMessage()
        AddEntry(objView, 0, "rdoEmail_Acs", Sub(f)
                                                 ' OK with the address left empty; after the message, it is typed in.
                                                 CUi.Click(f, "btnOK")
                                                 ' FocusedControl descends into ctlEmail, so the
                                                 ' result is the text box's name, not the panel's.
                                                 strFocus.Add(FocusedControl(f))
                                                 SetText(f, "ctlEmail", "txtAddress", "a@example.com")
                                             End Sub)
        ' A box to be chosen from the list, with none chosen.
        CUi.OnMessage()
        ' For a box picked from the list, the refusal puts the focus on the browse button. Direct
        ' input is then chosen so that a name alone is enough.
        AddEntry(objView, 1, "rdoBox_Acs", Sub(f)
                                               CUi.Click(f, "btnOK")
                                               strFocus.Add(FocusedControl(f))
                                               CUi.Find(Of RadioButton)(f, "rdoDirectInput_Acs").Checked = True
                                               SetText(f, "ctlBox", "txtBox", "Sales")
                                           End Sub)
        ' Messages builds up over the whole test, so both refusals show up in order.
        CollectionAssert.AreEqual(New String() {"This item must be entered.", "This item must be entered."}, CUi.Messages)
        CollectionAssert.AreEqual(New String() {"txtAddress", "btnBrowse_AcsD"}, strFocus)
        StringAssert.StartsWith("0001|Entry0|E-mail|a@example.com", RowText(objView, 0))
        ' Entered directly, the box row shows only "Sales", with no ID before it as a browsed box
        ' has (compare "12:Sales").
        StringAssert.StartsWith("0002|Entry1|Box|Sales", RowText(objView, 1))
    End Sub

    <Test()> _
    Public Sub Edit_ChangedThenBackToTheLoadedValuesIsAsLoadedAgain()
        myBed.MakeDevice("mfp1", Sub(dev) AddEntries(dev))
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView As MfpAbbrSetting = ShowSpeedDials(objWindow)
        ' Row 1 is Bob. It is first renamed to Robert and then renamed back to the name it was
        ' loaded with.
        For Each strName As String In New String() {"Robert", "Bob"}
            ' The name is copied into a variable declared inside the loop, so the dialog lambda
            ' captures this pass's value.
            Dim strNewName As String = strName
            CUi.SelectRows(objView, "lstDial", 1)
            CUi.OnDialog(Of FSingleEdit)(Sub(f)
                                             CUi.Find(Of Control)(f, "txtName").Text = strNewName
                                             CUi.Click(f, "btnOK")
                                         End Sub)
            ' With an existing entry selected, btnEdit_AcsD goes straight to FSingleEdit with no
            ' mode dialog.
            CUi.Click(objView, "btnEdit_AcsD")
            StringAssert.StartsWith("0002|" & strNewName & "|E-mail", RowText(objView, 1))
            ' Only the first pass checks the changed state; the second pass restores the loaded
            ' name.
            If strName = "Robert" Then
                Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, objWindow.TargetDevice.DeviceData.Address.AbbrCollection(1).EditFlag)
                Assert.AreEqual(FontStyle.Bold, SpeedDialNode(objWindow).NodeFont.Style)
            End If
        Next
        ' Once the name matches the loaded value again, the entry returns to NoEditData and the
        ' node to regular. The screen therefore compares against the loaded data rather than only
        ' counting edits.
        Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, objWindow.TargetDevice.DeviceData.Address.AbbrCollection(1).EditFlag)
        Assert.AreEqual(FontStyle.Regular, SpeedDialNode(objWindow).NodeFont.Style)
    End Sub

    <Test()> _
    Public Sub MultiEdit_SetsSearchKeyAndFrequentlyUsedOnEachSelectedEntry()
        myBed.MakeDevice("mfp1", Sub(dev) AddEntries(dev))
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView As MfpAbbrSetting = ShowSpeedDials(objWindow)
        ' With two rows selected, btnEdit_AcsD opens FMultiEdit instead of FSingleEdit.
        CUi.SelectRows(objView, "lstDial", 0, 1)
        CUi.OnDialog(Of FMultiEdit)(Sub(f)
                                        ' SelectedValue is set rather than the text, so "Abc" has
                                        ' to be one of the combo box's bound values.
                                        CUi.Find(Of ComboBox)(f, "cmbSearchKey").SelectedValue = "Abc"
                                        CUi.Find(Of CheckBox)(f, "chkWellUse_Acs").Checked = True
                                        CUi.Click(f, "btnOK")
                                    End Sub)
        CUi.Click(objView, "btnEdit_AcsD")
        For intRow As Integer = 0 To 1
            With objWindow.TargetDevice.DeviceData.Address.AbbrCollection(intRow)
                Assert.AreEqual("Abc", .SearchKey)
                ' The frequently-used flag is stored as the string "True", not as a Boolean.
                Assert.AreEqual("True", .WellUse)
                Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, .EditFlag)
            End With
        Next
        ' The third entry was not selected, and its search key is expected to stay as it was
        ' loaded.
        Assert.AreEqual("", objWindow.TargetDevice.DeviceData.Address.AbbrCollection(2).SearchKey)
    End Sub

    <Test()> _
    Public Sub Delete_AsksAgainWhenGroupsOrProgramKeysUseTheEntry_AndRemovesTheLinks()
        myBed.MakeDevice("mfp1", Sub(dev)
                                     AddEntries(dev)
                                     With dev.DeviceData.Address
                                         ' The NoEditData flag gives the group and the program key
                                         ' the same unedited state that the loaded speed dials
                                         ' have. The group lists slots 1 and 2, while the key
                                         ' points only at slot 1.
                                         .GroupAbbrCollection(0).EditFlag = CEnumDefine.EEditFlag.NoEditData
                                         .GroupAbbrCollection(0).Name = "Team"
                                         .GroupAbbrCollection(0).SendGroup = "Scan"
                                         .GroupAbbrCollection(0).AbbrNoList.Add("1")
                                         .GroupAbbrCollection(0).AbbrNoList.Add("2")
                                         .ProgramKeyCollection(0).EditFlag = CEnumDefine.EEditFlag.NoEditData
                                         .ProgramKeyCollection(0).Name = "To Alice"
                                         .ProgramKeyCollection(0).SendConfiguration.SendGroup = "Scan"
                                         .ProgramKeyCollection(0).SendConfiguration.AddressInfo.SendMode = "Abbr"
                                         .ProgramKeyCollection(0).SendConfiguration.AddressInfo.AbbrNo = "1"
                                     End With
                                 End Sub)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView As MfpAbbrSetting = ShowSpeedDials(objWindow)
        Dim objAddress As Device.CAddress = objWindow.TargetDevice.DeviceData.Address

        ' No to the second question deletes nothing.
        CUi.SelectRows(objView, "lstDial", 0)
        ' The two answers are queued in the order the questions come: the delete confirmation
        ' first, then the question about links.
        CUi.OnMessage(DialogResult.Yes)
        CUi.OnMessage(DialogResult.No)
        CUi.Click(objView, "btnDelete_Acs")
        Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, objAddress.AbbrCollection(0).EditFlag)
        ' Messages(1) is the second question, the one about groups and program keys.
        StringAssert.Contains("used by groups or program keys", CUi.Messages(1))

        CUi.OnMessage(DialogResult.Yes)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objView, "btnDelete_Acs")
        ' Slot 1 is marked deleted, its number is taken out of the group while "2" stays, and the
        ' program key is marked deleted.
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, objAddress.AbbrCollection(0).EditFlag)
        CollectionAssert.AreEqual(New String() {"2"}, objAddress.GroupAbbrCollection(0).AbbrNoList)
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, objAddress.ProgramKeyCollection(0).EditFlag)
        Assert.AreEqual(FontStyle.Bold, SpeedDialNode(objWindow).NodeFont.Style)

        ' The freed slot takes a new entry of another kind with no question: nothing links to it.
        AddEntry(objView, 0, "rdoFax_Acs", Sub(f) SetText(f, "ctlFax", "txtNumber", "0456"))
        Assert.AreEqual("Fax", objAddress.AbbrCollection(0).SendConfiguration.AddressInfo.SendMode)
        ' Four messages means the two pairs from the deletes and none from the new fax entry.
        Assert.AreEqual(4, CUi.Messages.Count)
    End Sub

    <Test()> _
    Public Sub CopyPaste_WithinTheDeviceAndOntoAnotherWindow_LeavesOutWhatTheTargetCannotTake()
        myBed.MakeDevice("mfp1", Sub(dev) AddEntries(dev))
        ' mfp2 reports no fax support, so Carol's fax entry cannot go there.
        myBed.MakeDevice("mfp2", Sub(dev) dev.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Fax = "False")
        Dim objWindow1 As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView1 As MfpAbbrSetting = ShowSpeedDials(objWindow1)
        CUi.SelectRows(objView1, "lstDial", 1, 2)
        CUi.Click(objView1, "btnCopy_Acs")
        CUi.SelectRows(objView1, "lstDial", 4)
        ' The two copied rows go into consecutive rows from the selected one, so Bob lands in row
        ' 4 and Carol in row 5.
        CUi.Click(objView1, "btnPaste_Acs")
        StringAssert.StartsWith("0005|Bob|E-mail", RowText(objView1, 4))
        StringAssert.StartsWith("0006|Carol|Fax", RowText(objView1, 5))
        ' The pasted number follows the target slot, 6, not Carol's source slot 3. TrimStart makes
        ' the check work whether or not the number is zero-padded.
        Assert.AreEqual("6", objWindow1.TargetDevice.DeviceData.Address.AbbrCollection(5).AbbrNo.TrimStart("0"c))

        ' The other device has no fax: the fax entry is left out after the question.
        Dim objWindow2 As FDeviceView = myBed.OpenWindow("mfp2")
        Dim objView2 As MfpAbbrSetting = ShowSpeedDials(objWindow2)
        ' Nothing is copied in the second window: the paste uses what was copied in the first,
        ' which shows the copy carries across windows.
        CUi.SelectRows(objView2, "lstDial", 0)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objView2, "btnPaste_Acs")
        StringAssert.Contains("cannot be pasted", CUi.Messages.Single())
        StringAssert.StartsWith("0001|Bob|E-mail", RowText(objView2, 0))
        ' Carol's place, slot 2, stays empty instead of the entries moving up.
        Assert.IsFalse(objWindow2.TargetDevice.DeviceData.Address.AbbrCollection(1).IsExist())

        CUi.Click(objWindow2, "btnWrite_AcsD")
        Dim objAbbrs As CAbbrCollection = myBed.DeviceData("mfp2").Address.AbbrCollection
        Assert.AreEqual("bob@example.com", objAbbrs(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        ' Only Bob reaches the device.
        Assert.AreEqual(1, objAbbrs.Cast(Of CAbbr)().Count(Function(a) a.IsEntry()))
    End Sub

    <Test()> _
    Public Sub Paste_AnInvalidEntryIsMarkedErroneousAndBlocksTheWrite()
        myBed.MakeDevice("mfp1", Sub(dev)
                                     AddEntries(dev)
                                     ' Alice is loaded with an empty name, which is what makes her
                                     ' copy invalid.
                                     dev.DeviceData.Address.AbbrCollection(0).Name = ""
                                 End Sub)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        Dim objView As MfpAbbrSetting = ShowSpeedDials(objWindow)
        CUi.SelectRows(objView, "lstDial", 0)
        CUi.Click(objView, "btnCopy_Acs")
        CUi.SelectRows(objView, "lstDial", 5)
        CUi.Click(objView, "btnPaste_Acs")
        ' The pasted copy in slot 6 is marked OnError.
        Assert.AreEqual(CEnumDefine.EEditFlag.OnError, objWindow.TargetDevice.DeviceData.Address.AbbrCollection(5).EditFlag)
        ' An error shows on the tree node as bold and italic together.
        Assert.AreEqual(FontStyle.Bold Or FontStyle.Italic, SpeedDialNode(objWindow).NodeFont.Style, "the tree marks the node erroneous")
        ' The write button stays disabled while the error is present.
        Assert.IsFalse(CUi.Find(Of Button)(objWindow, "btnWrite_AcsD").Enabled)
    End Sub

#Region "Helpers"
    ''' <summary>Alice and Bob (e-mail) and Carol (fax) in slots 1 to 3.</summary>
    Private Sub AddEntries(ByVal objDevice As CDevice)
        ' Index 0 to 2 is slot 1 to 3.
        With objDevice.DeviceData.Address.AbbrCollection
            .Item(0) = NewAbbr(1, "Alice", "alice@example.com")
            .Item(1) = NewAbbr(2, "Bob", "bob@example.com")
            ' Carol is built with no address and then switched to fax with a number, which her row
            ' shows as "Fax|0123".
            .Item(2) = NewAbbr(3, "Carol", "")
            .Item(2).SendConfiguration.AddressInfo.SendMode = "Fax"
            .Item(2).SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "0123"
        End With
    End Sub

    ''' <summary>
    ''' Adds a box with the given ID and name to the device's user box list; speed-dial rows show it
    ''' as "ID:name".
    ''' </summary>
    Private Sub AddBox(ByVal objDevice As CDevice, ByVal strID As String, ByVal strName As String)
        Dim objBox As New Device.Box.CBoxInfo
        objBox.BoxID = strID
        objBox.ComInf.BoxName = strName
        objDevice.DeviceData.DeviceBox.UserBoxList.Add(objBox)
    End Sub

    ''' <summary>Selects the speed-dial node of the window's tree; the screen it shows.</summary>
    Private Function ShowSpeedDials(ByVal objWindow As FDeviceView) As MfpAbbrSetting
        ' Selects the speed-dial node and returns the screen it shows.
        Return CUi.ShowNode(Of MfpAbbrSetting)(objWindow, CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType)
    End Function

    Private Function SpeedDialNode(ByVal objWindow As FDeviceView) As TreeNode
        ' The tree node whose font the tests read to see the edited (bold) or erroneous (bold and
        ' italic) marks.
        Return CUi.Node(objWindow, CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType)
    End Function

    ''' <summary>The row's texts after the status: number|name|send mode|address|...</summary>
    Private Function RowText(ByVal objView As MfpAbbrSetting, ByVal intRow As Integer) As String
        Return String.Join("|", CUi.Find(Of ListView)(objView, "lstDial").Items(intRow).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(s) s.Text))
    End Function

    ''' <summary>
    ''' Adds an entry in the empty slot of the row: FSelectMode with the mode's (and model's) radio
    ''' button, then FSingleEdit with the name "Entry" and the row, the fill action, and OK (Cancel
    ''' when OK does not close it).
    ''' </summary>
    Private Sub AddEntry(ByVal objView As MfpAbbrSetting, ByVal intRow As Integer, ByVal strMode As String, _
                         ByVal objFill As Action(Of Form), Optional ByVal strModel As String = Nothing)
        ' The row must be an empty slot, so that btnEdit_AcsD opens the mode dialog first and then
        ' FSingleEdit.
        CUi.SelectRows(objView, "lstDial", intRow)
        ' Both dialog handlers are set up before the click on btnEdit_AcsD, the click that opens
        ' them, in the order the dialogs appear.
        CUi.OnDialog(Of FSelectMode)(Sub(f)
                                         CUi.Find(Of RadioButton)(f, strMode).Checked = True
                                         ' The model is chosen in the same dialog as the mode, and
                                         ' only when a caller passes one.
                                         If strModel IsNot Nothing Then CUi.Find(Of RadioButton)(f, strModel).Checked = True
                                         CUi.Click(f, "btnOK")
                                     End Sub)
        CUi.OnDialog(Of FSingleEdit)(Sub(f) CUi.Later(f, Sub()
                                                             ' The name ends in the row index, so row 4 gets
                                                             ' "Entry4" in slot 0005.
                                                             CUi.Find(Of Control)(f, "txtName").Text = "Entry" & intRow
                                                             ' The fill can also click OK itself, as the
                                                             ' required-field test does; the helper's own OK
                                                             ' follows afterwards.
                                                             objFill(f)
                                                             CUi.Click(f, "btnOK")
                                                             ' If OK does not close the dialog, Cancel closes it,
                                                             ' so the helper never leaves it open; an entry
                                                             ' refused this way is not added.
                                                             If f.DialogResult <> DialogResult.OK Then CUi.Click(f, "btnCancel")
                                                         End Sub))
        CUi.Click(objView, "btnEdit_AcsD")
    End Sub

    Private Sub SetText(ByVal objForm As Form, ByVal strPanel As String, ByVal strBox As String, ByVal strText As String)
        ' The box is looked up inside its panel because the same names recur in different panels,
        ' such as txtHost in ctlSmb, ctlFtp and ctlIpAddrFax.
        CUi.Find(Of Control)(CUi.Find(Of Control)(objForm, strPanel), strBox).Text = strText
    End Sub

    ''' <summary>The name of the control that has the focus, inside panels too.</summary>
    Private Function FocusedControl(ByVal objForm As Form) As String
        Dim objActive As Control = objForm.ActiveControl
        ' Each nested container passes the focus on to its own active control. A form whose active
        ' control is ctlEmail therefore gives ctlEmail's txtAddress.
        While TypeOf objActive Is ContainerControl AndAlso DirectCast(objActive, ContainerControl).ActiveControl IsNot Nothing
            objActive = DirectCast(objActive, ContainerControl).ActiveControl
        End While
        ' An empty string is returned when no control has the focus.
        Return If(objActive Is Nothing, "", objActive.Name)
    End Function
#End Region

End Class
