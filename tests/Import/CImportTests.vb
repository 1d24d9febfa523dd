Imports System.IO
Imports System.Text
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main.Controls
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AddressSetting
Imports NodeType = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.CR1Ph30PluginTypes.FunctionTreeNodeType

''' <summary>
''' Import and export from the device window's File menu, each run as a user runs it. The import
''' libraries' own questions (the file, the address, from the selected row?) are answered through
''' the stand-in's CUserChoice; the window's backup-file dialogs are answered by typing the name.
''' </summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CImportTests
    Inherits CBedFixture

    ''' <summary>
    ''' The CUserChoice answers as they were before the test. Each test replaces some of them with
    ''' lambdas, and if these were not put back, a replaced answer would carry over into the next
    ''' test of the fixture.
    ''' </summary>
    Private myPickFile As Func(Of IWin32Window, String, String)
    Private myPickSaveFile As Func(Of String, String, String)
    Private myAskText As Func(Of IWin32Window, String, String, String)
    Private myAskYesNoCancel As Func(Of IWin32Window, String, String, DialogResult)

    ''' <summary>
    ''' Runs before every test, so the saved answers are whatever CUserChoice held when the test
    ''' began.
    ''' </summary>
    <SetUp()> _
    Public Sub KeepChoices()
        myPickFile = CUserChoice.PickFile
        myPickSaveFile = CUserChoice.PickSaveFile
        myAskText = CUserChoice.AskText
        myAskYesNoCancel = CUserChoice.AskYesNoCancel
    End Sub

    ''' <summary>
    ''' Runs after every test, including one whose assertion failed, and puts back all four saved
    ''' answers.
    ''' </summary>
    <TearDown()> _
    Public Sub RestoreChoices()
        CUserChoice.PickFile = myPickFile
        CUserChoice.PickSaveFile = myPickSaveFile
        CUserChoice.AskText = myAskText
        CUserChoice.AskYesNoCancel = myAskYesNoCancel
    End Sub

    ''' <summary>
    ''' Exports three speed dials from one device and imports them, from the selected row, into
    ''' another device that already uses slots 1 and 5. Trace: the import begins at slot 4 and
    ''' places the first entry there. It skips slot 5 because it is taken, then fills slots 6 and 7,
    ''' leaving slots 2, 3 and 8 empty.
    ''' </summary>
    <Test()> _
    Public Sub SpeedDials_ExportedAsTabText_ImportFromTheSelectedRowIntoFreeSlots()
        ' The source device gets entries in slots 1 to 3, each with an e-mail address built from
        ' its name.
        myBed.MakeDevice("mfp1", Sub(d) SetAbbrs(d, "Alice", "Bob", "Cy"))
        myBed.MakeDevice("mfp2", Sub(d)
                                     d.DeviceData.Address.AbbrCollection(0) = NewAbbr(1, "Carol", "carol@example.com")
                                     d.DeviceData.Address.AbbrCollection(4) = NewAbbr(5, "Dan", "dan@example.com")
                                 End Sub)
        ' Export opens and closes its own window, so only the target window stays open for the
        ' import.
        Dim strFile As String = Export("mfp1", NodeType.AddressSpeedDialType, "mnuFileExportAddress")

        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        Dim objView As MfpAbbrSetting = CUi.ShowNode(Of MfpAbbrSetting)(objWindow, NodeType.AddressSpeedDialType)
        Dim lstDial As ListView = CUi.Find(Of ListView)(objView, "lstDial")
        ' With the e-mail entries hidden, the third row shown is slot 4.
        Dim clbFilter As CheckedListBox = CUi.Find(Of CheckedListBox)(objView, "clbSendModeFilter")
        ' Hiding the first filter item changes which slot each visible row index stands for.
        clbFilter.SetItemChecked(0, False)
        ' Selection is cleared first, so the single row chosen next is the only starting point.
        lstDial.SelectedItems.Clear()
        lstDial.Items(2).Selected = True
        Dim strAsked As String = ""
        ' The question about importing from the selected row is kept so its text can be checked.
        ' Answering Yes makes the import start at that row.
        CUserChoice.AskYesNoCancel = Function(o, q, t)
                                         strAsked = q
                                         Return DialogResult.Yes
                                     End Function
        ' The file chosen is the one the export just wrote.
        CUserChoice.PickFile = Function(o, f) strFile
        CUi.Click(CUi.MenuItem(objWindow, "mnuFileImportFromFile"))

        ' The question must carry the text checked here, which the assertion message ties to the
        ' free rows counted from the selection.
        StringAssert.Contains("(1996)", strAsked, "free rows from the selected row")
        ' The filter is restored before the list checks below, so that row index 3 again stands
        ' for slot 4.
        clbFilter.SetItemChecked(0, True)
        Dim objAbbrs As CAbbrCollection = objWindow.TargetDevice.DeviceData.Address.AbbrCollection
        ' Slots 1 to 8 by name: the entries already in slots 1 and 5 stay put, the three imported
        ' names land in slots 4, 6 and 7, and the rest stay empty.
        CollectionAssert.AreEqual(New String() {"Carol", "", "", "Alice", "Dan", "Bob", "Cy", ""}, objAbbrs.Cast(Of CAbbr).Take(8).Select(Function(a) a.Name).ToArray())
        ' Slot 6 receives the second exported entry as new data with its e-mail address carried
        ' over. The slot-5 entry that was already there keeps its unedited flag.
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, objAbbrs(5).EditFlag)
        Assert.AreEqual("bob@example.com", objAbbrs(5).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, objAbbrs(4).EditFlag)
        ' With all rows shown again, row 3 is slot 4. Its third column must show the first
        ' imported name, so the list was refreshed by the import.
        StringAssert.Contains("Alice", lstDial.Items(3).SubItems(2).Text)
        ' An import without erroneous rows leaves the write button usable.
        Assert.IsTrue(CUi.Find(Of Button)(objWindow, "btnWrite_AcsD").Enabled)
    End Sub

    ''' <summary>
    ''' The target has MaxEntry 4, two of it assigned to users, and already holds one account and
    ''' one user. Each list exports two entries, so only one of each fits: the first account and the
    ''' first user from the file are added, and the second of each is left out.
    ''' </summary>
    <Test()> _
    Public Sub AccountsAndUsers_ExportedAsTabText_ImportOnlyAsManyAsFreeSlots()
        MakeAuth("mfp1", 10, 10, "OnWithUserAuthentication", Sub(a)
                                                                 a.TrackCollection.Add(NewTrack("Sales", "1111"))
                                                                 a.TrackCollection.Add(NewTrack("Dev", "2222"))
                                                                 a.TrackCollection(0).TrackSetting.TotalPrint.IsLimitOn = True
                                                                 a.TrackCollection(0).TrackSetting.TotalPrint.Limit = "500"
                                                                 a.UserCollection.Add(NewUser("alice", "pass1"))
                                                                 a.UserCollection.Add(NewUser("bob", "pass2"))
                                                                 a.UserCollection(0).AuthUserSetting.Address = "alice@example.com"
                                                             End Sub)
        MakeAuth("mfp2", 2, 2, "OnWithUserAuthentication", Sub(a)
                                                               a.TrackCollection.Add(NewTrack("Admin", "9999"))
                                                               a.UserCollection.Add(NewUser("zed", "pass9"))
                                                           End Sub)
        ' Accounts and users are separate lists with separate menus, so each gets its own file.
        Dim strTracks As String = Export("mfp1", NodeType.AuthAccountType, "mnuFileExportTrack")
        Dim strUsers As String = Export("mfp1", NodeType.AuthUserType, "mnuFileExportUser")

        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        Import(objWindow, NodeType.AuthAccountType, strTracks)
        Import(objWindow, NodeType.AuthUserType, strUsers)

        With objWindow.TargetDevice.DeviceData.Authentication
            ' The existing account stays first and the imported one is appended. Its total-print
            ' limit of 500 travels through the file, while the colour limit stays off.
            CollectionAssert.AreEqual(New String() {"Admin", "Sales"}, .TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName).ToArray())
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .TrackCollection(1).EditFlag)
            Assert.IsTrue(.TrackCollection(1).TrackSetting.TotalPrint.IsLimitOn)
            Assert.AreEqual("500", .TrackCollection(1).TrackSetting.TotalPrint.Limit)
            Assert.IsFalse(.TrackCollection(1).TrackSetting.ColorPrint.IsLimitOn)
            CollectionAssert.AreEqual(New String() {"zed", "alice"}, .UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName).ToArray())
            Assert.AreEqual("alice@example.com", .UserCollection(1).AuthUserSetting.Address)
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .UserCollection(1).EditFlag)
        End With
        ' Entries dropped for lack of room bring up no message; both imports finish silently.
        CollectionAssert.IsEmpty(CUi.Messages)
    End Sub

    ''' <summary>
    ''' In password tracking mode accounts have no names, so the import matches them by password.
    ''' The source has passwords 1111 and 2222, and the target already has 1111, so only the 2222
    ''' account, with its info text, is added.
    ''' </summary>
    <Test()> _
    Public Sub Accounts_PasswordMode_TabTextKeyedByPassword()
        ' No users are assigned, so all ten entries are for accounts; MakeAuth sets the
        ' authentication type to None for this mode.
        MakeAuth("mfp1", 0, 10, "Password", Sub(a)
                                                a.TrackCollection.Add(NewTrack("", "1111"))
                                                a.TrackCollection.Add(NewTrack("", "2222"))
                                                a.TrackCollection(1).TrackSetting.TrackInfo = "Dev"
                                            End Sub)
        MakeAuth("mfp2", 0, 10, "Password", Sub(a) a.TrackCollection.Add(NewTrack("", "1111")))
        Dim strTracks As String = Export("mfp1", NodeType.AuthAccountType, "mnuFileExportTrack")

        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        Import(objWindow, NodeType.AuthAccountType, strTracks)

        ' The account whose password the device has already is left out.
        With objWindow.TargetDevice.DeviceData.Authentication.TrackCollection
            Assert.AreEqual(2, .Count)
            Assert.AreEqual("2222", .Item(1).TrackSetting.TrackPassword)
            Assert.AreEqual("Dev", .Item(1).TrackSetting.TrackInfo)
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .Item(1).EditFlag)
        End With
    End Sub

    ''' <summary>
    ''' Three rows of name, mode and address are imported. The row with no address and the row with
    ''' an 80-character name are loaded but flagged as errors; the third row is new data. Then a
    ''' two-column file and a cancelled file choice are each reported by one message and load
    ''' nothing.
    ''' </summary>
    <Test()> _
    Public Sub TabText_BadRowsMarkedErroneous_WrongFormatAndCancelReported()
        myBed.MakeDevice("mfp2")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        ' TabText adds a header line before these rows.
        Dim strBad As String = TabText("Eve" & vbTab & "E-mail" & vbTab & "", _
                                       New String("N"c, 80) & vbTab & "E-mail" & vbTab & "n@example.com", _
                                       "Fred" & vbTab & "E-mail" & vbTab & "fred@example.com")
        Import(objWindow, NodeType.AddressSpeedDialType, strBad)
        Dim objAbbrs As CAbbrCollection = objWindow.TargetDevice.DeviceData.Address.AbbrCollection
        Assert.AreEqual(CEnumDefine.EEditFlag.OnError, objAbbrs(0).EditFlag, "no address")
        Assert.AreEqual(CEnumDefine.EEditFlag.OnError, objAbbrs(1).EditFlag, "name too long")
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, objAbbrs(2).EditFlag)
        ' One flagged row is enough to keep the write button disabled.
        Assert.IsFalse(CUi.Find(Of Button)(objWindow, "btnWrite_AcsD").Enabled, "no writing with errors")

        ' A row of two columns is no speed-dial list; a cancelled choice of file loads nothing.
        Import(objWindow, NodeType.AddressSpeedDialType, TabText("Gil" & vbTab & "gil@example.com"), True)
        ' Import treats an empty file name as the user cancelling the file choice.
        Import(objWindow, NodeType.AddressSpeedDialType, "", True)
        ' Both messages are recorded in the order the two imports ran, and no others appear.
        CollectionAssert.AreEqual(New String() {CUi.Text("Message_FailedFileFormat"), CUi.Text("Message_CancelDataLoad")}, CUi.Messages)
        ' Slot 4 is still empty, so neither failing import added anything after the three rows
        ' loaded first.
        Assert.AreEqual(CEnumDefine.EEditFlag.NonData, objAbbrs(3).EditFlag)
    End Sub

    ''' <summary>
    ''' The target supports fax with network fax type SipFax, so a file holding fax rows brings up
    ''' the fax option dialog. Cancelling it aborts the whole import. Choosing SipFax in colour
    ''' converts only the two fax rows: each number moves to the SipFax settings, and the e-mail row
    ''' stays as it was.
    ''' </summary>
    <Test()> _
    Public Sub FaxSpeedDials_FaxOptionDialog_CancelAborts_SipFaxColourConvertsTheFaxRowsOnly()
        myBed.MakeDevice("mfp2", Sub(d)
                                     d.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Fax = "True"
                                     d.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                                 End Sub)
        Dim strFile As String = TabText("Dave" & vbTab & "Fax" & vbTab & "0123456", "Erin" & vbTab & "Fax" & vbTab & "0765432", _
                                        "Fran" & vbTab & "Email" & vbTab & "fran@example.com")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        Dim objAbbrs As CAbbrCollection = objWindow.TargetDevice.DeviceData.Address.AbbrCollection

        ' The answer is registered before the import because the dialog opens during the menu
        ' click.
        CUi.OnDialog(Of FFaxOptionSetting)(Sub(f) CUi.Click(f, "btnCancel"))
        ' True because the cancel is reported with a message that must be answered.
        Import(objWindow, NodeType.AddressSpeedDialType, strFile, True)
        CollectionAssert.AreEqual(New String() {CUi.Text("Message_CancelDataLoad")}, CUi.Messages)
        ' The cancelled import loaded nothing, not even the e-mail row.
        Assert.AreEqual(CEnumDefine.EEditFlag.NonData, objAbbrs(0).EditFlag)

        CUi.OnDialog(Of FFaxOptionSetting)(Sub(f)
                                               ' The model choice group must be disabled in this
                                               ' dialog before the options are picked.
                                               Assert.IsFalse(CUi.Find(Of GroupBox)(f, "grpDeviceTypeSelect").Enabled, "no model for fax")
                                               CUi.Find(Of RadioButton)(f, "rdoSipFax_Acs").Checked = True
                                               CUi.Find(Of RadioButton)(f, "rdoDeviceTypeColor_Acs").Checked = True
                                               CUi.Click(f, "btnOK")
                                           End Sub)
        Import(objWindow, NodeType.AddressSpeedDialType, strFile)
        For Each intIndex As Integer In New Integer() {0, 1}
            With objAbbrs(intIndex)
                Assert.AreEqual("SipFax", .SendConfiguration.AddressInfo.SendMode)
                ' After conversion the plain fax number is empty; the number is held only in the
                ' SipFax settings, checked for slot 2 below.
                Assert.AreEqual("", .SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                Assert.AreEqual("Color", .FaxConfiguration.NetworkFaxMode.Model)
                Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .EditFlag)
            End With
        Next
        Assert.AreEqual("0765432", objAbbrs(1).SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
        Assert.AreEqual("Email", objAbbrs(2).SendConfiguration.AddressInfo.SendMode)
        Assert.AreEqual("fran@example.com", objAbbrs(2).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, objAbbrs(2).EditFlag)
        Assert.AreEqual(0, CUi.Waiting)
    End Sub

    ''' <summary>
    ''' One LDIF file with two entries is imported three times through the LDAP menu, once for each
    ''' list. The expected mapping is: cn becomes the speed-dial name, mail its address, ou the
    ''' account, uid the user name and userPassword the password. The second entry's account and
    ''' user already exist, so only the first entry's are added, while both names become speed
    ''' dials.
    ''' </summary>
    <Test()> _
    Public Sub Ldif_SpeedDialsAccountsAndUsers()
        MakeAuth("mfp2", 5, 5, "OnWithUserAuthentication", Sub(a)
                                                               a.TrackCollection.Add(NewTrack("Admin", "9999"))
                                                               a.UserCollection.Add(NewUser("zed", "pass9"))
                                                           End Sub)
        Dim strLdif As String = Path.Combine(myBed.Root, "people.ldif")
        ' Entries are separated by blank lines, lines end with LF only, and the text is written as
        ' UTF-8.
        File.WriteAllText(strLdif, "version: 1" & vbLf & vbLf & _
                          "dn: uid=kim,ou=people,dc=example,dc=com" & vbLf & "cn: Kim Lee" & vbLf & "uid: kim" & vbLf & _
                          "mail: kim@example.com" & vbLf & "ou: Sales" & vbLf & "userPassword: secret1" & vbLf & vbLf & _
                          "# already on the device as user and account" & vbLf & _
                          "dn: uid=zed,ou=people,dc=example,dc=com" & vbLf & "cn: Zed" & vbLf & "uid: zed" & vbLf & _
                          "mail: zed@example.com" & vbLf & "ou: Admin" & vbLf, Encoding.UTF8)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        ' Every import in the loop reads the same file.
        CUserChoice.PickFile = Function(o, f) strLdif
        For Each enmNode As NodeType In New NodeType() { _
                NodeType.AddressSpeedDialType, _
                NodeType.AuthAccountType, _
                NodeType.AuthUserType}
            ' The selected node decides which list the LDAP import fills.
            CUi.SelectNode(objWindow, enmNode)
            CUi.Click(CUi.MenuItem(objWindow, "mnuFileImportFromLDAP"))
        Next

        With objWindow.TargetDevice.DeviceData
            CollectionAssert.AreEqual(New String() {"Kim Lee", "Zed", ""}, .Address.AbbrCollection.Cast(Of CAbbr).Take(3).Select(Function(a) a.Name).ToArray())
            Assert.AreEqual("kim@example.com", .Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
            CollectionAssert.AreEqual(New String() {"Admin", "Sales"}, .Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName).ToArray())
            CollectionAssert.AreEqual(New String() {"zed", "kim"}, .Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName).ToArray())
            ' The password comes from the first entry's userPassword.
            Assert.AreEqual("secret1", .Authentication.UserCollection(1).AuthUserSetting.Password)
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .Authentication.UserCollection(1).EditFlag)
        End With
        CollectionAssert.IsEmpty(CUi.Messages)
    End Sub

    ''' <summary>
    ''' Imports speed dials and accounts from another device whose address is typed in. The target's
    ''' slot 1 is taken, so the source's two speed dials fill slots 2 and 3. The source account
    ''' whose name is already on the target is skipped, and the existing account keeps its own
    ''' password. A second import from an address with no device is reported.
    ''' </summary>
    <Test()> _
    Public Sub OlderDevice_SpeedDialsAndAccountsFromTheAddressGiven()
        MakeAuth("old", 5, 5, "OnWithUserAuthentication", Sub(a)
                                                              a.TrackCollection.Add(NewTrack("Sales", "1111"))
                                                              a.TrackCollection.Add(NewTrack("Admin", "2222"))
                                                          End Sub, Sub(d) SetAbbrs(d, "Olga", "Pete"))
        MakeAuth("mfp2", 5, 5, "OnWithUserAuthentication", Sub(a) a.TrackCollection.Add(NewTrack("Admin", "9999")), _
                 Sub(d) d.DeviceData.Address.AbbrCollection(0) = NewAbbr(1, "Carol", "carol@example.com"))
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        Dim strAddress As String = "old"
        ' The lambda reads strAddress each time it is called, so reassigning the variable later
        ' changes the answer without replacing the delegate.
        CUserChoice.AskText = Function(o, p, t) strAddress
        CUi.SelectNode(objWindow, NodeType.AddressSpeedDialType)
        CUi.Click(CUi.MenuItem(objWindow, "mnuFileImportFromDevice"))
        CUi.SelectNode(objWindow, NodeType.AuthAccountType)
        CUi.Click(CUi.MenuItem(objWindow, "mnuFileImportFromDevice"))

        With objWindow.TargetDevice.DeviceData
            CollectionAssert.AreEqual(New String() {"Carol", "Olga", "Pete", ""}, .Address.AbbrCollection.Cast(Of CAbbr).Take(4).Select(Function(a) a.Name).ToArray())
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .Address.AbbrCollection(1).EditFlag)
            ' The target's account stays first with the imported one after it; the imported
            ' account keeps its source password 1111.
            CollectionAssert.AreEqual(New String() {"Admin", "Sales"}, .Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName).ToArray())
            Assert.AreEqual("1111", .Authentication.TrackCollection(1).TrackSetting.TrackPassword)
        End With
        CollectionAssert.IsEmpty(CUi.Messages)

        ' No device answers at the address.
        strAddress = "nowhere"
        ' One message answer is registered for the failure report.
        CUi.OnMessage()
        CUi.Click(CUi.MenuItem(objWindow, "mnuFileImportFromDevice"))
        CollectionAssert.AreEqual(New String() {CUi.Text("Message_FailedDataLoad")}, CUi.Messages)
    End Sub

    ''' <summary>
    ''' A full backup of one device is imported into another device's window, and each speed-dial
    ''' slot is marked by comparing the two. Source slots: 1 matches, 2 is empty where the target
    ''' has an entry, 3 is renamed, and 4 has no address. The expected flags are unchanged, delete,
    ''' update, error and empty, and the new group is marked as created. Once the erroneous entry is
    ''' deleted, writing leaves the target holding the backup's address book.
    ''' </summary>
    <Test()> _
    Public Sub AllToBackupFile_ImportAllIntoAnotherWindow_MarksEachSlotAndWrites()
        myBed.MakeDevice("mfp1", Sub(d)
                                     SetAbbrs(d, "Alice", "", "Bob", "Eve")
                                     ' Clearing the address of slot 4 gives the backup one entry
                                     ' the import must flag as an error.
                                     d.DeviceData.Address.AbbrCollection(3).SendConfiguration.AddressInfo.EmailMode.ToInfo = ""
                                     With d.DeviceData.Address.GroupAbbrCollection(0)
                                         .Name = "Team"
                                         .SendGroup = "Scan"
                                         .AbbrNoList.Add("001")
                                         ' The group has data and an unedited flag on the source,
                                         ' so it goes into the backup.
                                         .EditFlag = CEnumDefine.EEditFlag.NoEditData
                                     End With
                                 End Sub)
        myBed.MakeDevice("mfp2", Sub(d) SetAbbrs(d, "Alice", "Carol", "Bobby"))
        Dim strFile As String = Path.Combine(myBed.Root, "all.bin")
        Dim objSource As FDeviceView = myBed.OpenWindow("mfp1")
        ' The export-all menu is used with the root node selected.
        CUi.SelectNode(objSource, NodeType.DeviceInfoRootType)
        ' The file dialog answer must be registered before the click that opens the dialog.
        AnswerFileDialog(strFile)
        CUi.Click(CUi.MenuItem(objSource, "mnuFileExportAll"))
        Assert.IsTrue(File.Exists(strFile))

        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp2")
        ' The speed-dial view is shown first so its list can be used after the import.
        Dim objView As MfpAbbrSetting = CUi.ShowNode(Of MfpAbbrSetting)(objWindow, NodeType.AddressSpeedDialType)
        AnswerFileDialog(strFile)
        CUi.Click(CUi.MenuItem(objWindow, "mnuFileImportFromFileAll"))

        With objWindow.TargetDevice.DeviceData.Address
            CollectionAssert.AreEqual(New CEnumDefine.EEditFlag() {CEnumDefine.EEditFlag.NoEditData, CEnumDefine.EEditFlag.DeleteData, _
                                                                   CEnumDefine.EEditFlag.UpdateData, CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.NonData}, _
                                      .AbbrCollection.Cast(Of CAbbr).Take(5).Select(Function(a) a.EditFlag).ToArray())
            ' The updated slot takes the backup's name.
            Assert.AreEqual("Bob", .AbbrCollection(2).Name)
            Assert.AreEqual("Team", .GroupAbbrCollection(0).Name)
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .GroupAbbrCollection(0).EditFlag)
        End With
        Assert.IsFalse(CUi.Find(Of Button)(objWindow, "btnWrite_AcsD").Enabled, "no writing with Eve in error")

        ' Eve is removed; the device then holds the backup's address book.
        Dim lstDial As ListView = CUi.Find(Of ListView)(objView, "lstDial")
        lstDial.SelectedItems.Clear()
        ' All rows are shown here, so row index 3 is slot 4, the erroneous entry.
        lstDial.Items(3).Selected = True
        ' Selection set in code bypasses the list's click handling, so the view's buttons are
        ' refreshed before the delete button is pressed.
        objView.SetButtonsEnabled()
        ' Yes answers the delete confirmation.
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objView, "btnDelete_Acs")
        CUi.Click(objWindow, "btnWrite_AcsD")
        ' The bed's own device data holds what the write sent, not the window's working copy.
        With myBed.DeviceData("mfp2").Address
            ' Slot 2 is empty because its entry was deleted, and slot 4 because the erroneous
            ' entry was removed.
            CollectionAssert.AreEqual(New String() {"Alice", "", "Bob", ""}, .AbbrCollection.Cast(Of CAbbr).Take(4).Select(Function(a) a.Name).ToArray())
            Assert.AreEqual("Team", .GroupAbbrCollection(0).Name)
        End With
    End Sub

#Region "Helpers"
    ''' <summary>Speed dials with these names (and name@example.com addresses) from the first slot; "" leaves a slot empty.</summary>
    Private Shared Sub SetAbbrs(ByVal objDevice As CDevice, ByVal ParamArray names() As String)
        ' Index i is slot i+1, and its address is the lower-cased name. Example: ("A", "", "B")
        ' fills slots 1 and 3 and leaves slot 2 as the device had it.
        For intIndex As Integer = 0 To names.Length - 1
            If names(intIndex) <> "" Then
                objDevice.DeviceData.Address.AbbrCollection(intIndex) = NewAbbr(intIndex + 1, names(intIndex), names(intIndex).ToLower() & "@example.com")
            End If
        Next
    End Sub

    ''' <summary>A device that authenticates users (intUsers of them) and tracks accounts (intTracks more).</summary>
    Private Sub MakeAuth(ByVal strAddress As String, ByVal intUsers As Integer, ByVal intTracks As Integer, ByVal strTrackType As String, _
                         ByVal objChange As Action(Of CAuthentication), Optional ByVal objMore As Action(Of CDevice) = Nothing)
        ' Password tracking gets authentication type None, and every other track type gets Device.
        ' MaxEntry is the sum of users and accounts, and AssignedAuthUser is the users' share.
        ' Example: (2, 2) gives MaxEntry 4 with 2 assigned to users, leaving 2 for accounts.
        ' objChange runs after these settings, and objMore runs last.
        myBed.MakeDevice(strAddress, Sub(objDevice)
                                         With objDevice.DeviceData.Authentication
                                             .AuthSetting.AuthMode.AuthType = If(strTrackType = "Password", "None", "Device")
                                             .AuthSetting.TrackMode.TrackType = strTrackType
                                             .AuthSetting.AuthMode.AssignedAuthUser = intUsers.ToString()
                                             .AuthCapability.MaxEntry = (intUsers + intTracks).ToString()
                                         End With
                                         objChange(objDevice.DeviceData.Authentication)
                                         If objMore IsNot Nothing Then objMore(objDevice)
                                     End Sub)
    End Sub

    ''' <summary>Exports a list of the device in its own window; the tab text file written.</summary>
    Private Function Export(ByVal strAddress As String, ByVal enmNode As NodeType, ByVal strMenu As String) As String
        ' The file is named after the menu, so a test's account and user exports go to different
        ' files.
        Dim strFile As String = Path.Combine(myBed.Root, strMenu & ".txt")
        Dim objWindow As FDeviceView = myBed.OpenWindow(strAddress)
        CUi.SelectNode(objWindow, enmNode)
        CUserChoice.PickSaveFile = Function(n, f) strFile
        ' The export's completion message needs an answer.
        CUi.OnMessage()
        CUi.Click(CUi.MenuItem(objWindow, strMenu))
        ' The completion message must be the last one the export shows.
        Assert.AreEqual(CUi.Text("Message_CompleteCreateTabTextFile"), CUi.Messages.Last())
        ' Cleared so that later message assertions in the test see only what the import reports.
        CUi.Messages.Clear()
        objWindow.Close()
        Return strFile
    End Function

    ''' <summary>Imports a file into the list of the node ("" cancels the choice); a message is answered when one is expected.</summary>
    Private Sub Import(ByVal objWindow As FDeviceView, ByVal enmNode As NodeType, ByVal strFile As String, _
                       Optional ByVal blnMessage As Boolean = False)
        CUi.SelectNode(objWindow, enmNode)
        ' An empty string stands for the cancelled choice; any other value is the path the user
        ' picks.
        CUserChoice.PickFile = Function(o, f) strFile
        ' An answer is registered only when the caller expects a message.
        If blnMessage Then CUi.OnMessage()
        CUi.Click(CUi.MenuItem(objWindow, "mnuFileImportFromFile"))
    End Sub

    ''' <summary>A tab text file with a header and the rows given.</summary>
    Private Function TabText(ByVal ParamArray rows() As String) As String
        ' A new GUID name lets one test write several files into the bed's root without one
        ' replacing another.
        Dim strFile As String = Path.Combine(myBed.Root, Guid.NewGuid().ToString("N") & ".txt")
        ' The first line is a header; the rows follow with CRLF endings in the system's default
        ' ANSI encoding.
        File.WriteAllText(strFile, "header" & vbCrLf & String.Join(vbCrLf, rows) & vbCrLf, Encoding.Default)
        Return strFile
    End Function

    ''' <summary>Answers the next file dialog: the file name typed in, then Open (or Save).</summary>
    Private Sub AnswerFileDialog(ByVal strFile As String)
        CUi.OnDialog(Of Form)(Sub(f)
                                  ' The file name box is taken to be the only editable drop-down
                                  ' combo box in the dialog; Single throws if there is not exactly
                                  ' one.
                                  CUi.AllControls(f).Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                                  ' Accepting either caption lets the same helper answer both the
                                  ' open and the save dialog.
                                  CUi.AllControls(f).OfType(Of Button)().Single(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                              End Sub)
    End Sub
#End Region

End Class
