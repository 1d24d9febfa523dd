Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl

''' <summary>The program-key screen's jobs, each through the window the host opens and the screens' own buttons.</summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CProgramKeyTests
    Inherits CBedFixture

    ''' <summary>
    ''' Set by OpenKeys, which every test calls first; ProgramKeyNode and the tests' direct data
    ''' checks read through this window.
    ''' </summary>
    Private myWindow As FDeviceView

    ''' <summary>
    ''' Keys 1 (e-mail) and 3 (fax) are loaded into the 400 slots. Unchecking the e-mail filter
    ''' leaves 399 rows, and also hiding empty slots leaves only key 3. Both filters are then
    ''' restored so the search runs over every row. Searching from key 1 for "fax key" selects key
    ''' 3, and a word found on no key brings up the no-match message.
    ''' </summary>
    <Test()> _
    Public Sub List_ShowsKeys_FilterAndSearchFindThem()
        Dim objView As MfpProgramKeySetting = OpenKeys(Nothing, LoadedKey(1, "Mail key", "Scan", "Email", "a@example.com"), _
                                                       LoadedKey(3, "Fax key", "Fax", "Fax", "0312345"))
        Dim objList As ListView = CUi.Find(Of ListView)(objView, "lstProgramKey")
        ' Row columns are edit mark, three-digit key number, name, send mode and destination. A
        ' key loaded from the device shows as registered.
        Assert.AreEqual("Registered | 001 | Mail key | E-mail | a@example.com", Row(objView, 1))
        ' An empty slot has a blank mark and an empty name and destination.
        Assert.AreEqual(" | 002 |  | Not registered | ", Row(objView, 2))
        Assert.AreEqual("Registered | 003 | Fax key | Fax | 0312345", Row(objView, 3))
        ' Two registered keys out of 400 slots.
        StringAssert.StartsWith("2 / 400", CUi.Find(Of Label)(objView, "lblProgramItemCount").Text)

        ' The filter: without e-mail keys, then without empty slots too.
        Dim objFilter As CheckedListBox = CUi.Find(Of CheckedListBox)(objView, "clbSendModeFilter")
        objFilter.SetItemChecked(objFilter.Items.IndexOf("E-mail"), False)
        Assert.IsNull(Row(objView, 1))
        ' 400 slots minus the one e-mail key.
        Assert.AreEqual(399, objList.Items.Count)
        objFilter.SetItemChecked(objFilter.Items.Count - 1, False)
        Assert.AreEqual(1, objList.Items.Count)
        Assert.AreEqual("Registered | 003 | Fax key | Fax | 0312345", Row(objView, 3))
        objFilter.SetItemChecked(objFilter.Items.IndexOf("E-mail"), True)
        ' Both filters are checked again so the search below can reach every row.
        objFilter.SetItemChecked(objFilter.Items.Count - 1, True)

        ' The search selects the next row with the word; a word nobody has is told.
        SelectRows(objView, 1)
        ' The find dialog is modal, so its steps go through CUi.Later and press buttons with
        ' Press. The lower-case search text still matches the key whose name is capitalised.
        CUi.OnDialog(Of FFindKeyWord)(Sub(f) CUi.Later(f, Sub()
                                                              CUi.Find(Of TextBox)(f, "txtFindWord").Text = "fax key"
                                                              Press(f, "btnFind_AcsD")
                                                              CUi.Find(Of TextBox)(f, "txtFindWord").Text = "nobody"
                                                              Press(f, "btnFind_AcsD")
                                                              Press(f, "btnClose")
                                                          End Sub))
        ' One answer for the no-match message from the second search.
        CUi.OnMessage()
        CUi.Click(objView, "btnFind_AcsD")
        ' Tag holds the zero-based slot, so 2 is key 3.
        Assert.AreEqual(2, CInt(objList.SelectedItems(0).Tag))
        CollectionAssert.AreEqual(New String() {CUi.Text("Message_FindNoMatch")}, CUi.Messages)
    End Sub

    ''' <summary>
    ''' Makes six keys in slots 2 to 7, one for each kind of destination, on a device prepared by
    ''' FaxDevice. Typed destinations show as entered; picked ones show as number:name from the
    ''' device's speed dial, group or box. A colour IP-address fax key is stored with PDF as its
    ''' file format.
    ''' </summary>
    <Test()> _
    Public Sub NewKeys_ScanAndFax_ToEveryKindOfDestination()
        Dim objView As MfpProgramKeySetting = OpenKeys(AddressOf FaxDevice)
        ' These NewKey calls leave strName as Nothing, so each key is named from its group and
        ' number, such as "Scan key 2".
        NewKey(objView, 2, "Scan", "rdoEmail_Acs", Sub(f) Text(f, "ctlEmail", "txtAddress", "x@example.com"))
        NewKey(objView, 3, "Fax", "rdoFax_Acs", Sub(f) Text(f, "ctlFax", "txtNumber", "0312345"))
        NewKey(objView, 4, "Fax", "rdoSpeedDial_Acs", Sub(f) Pick(f, "ctlAbbr", "0005"))
        NewKey(objView, 5, "Fax", "rdoGroup_Acs", Sub(f) Pick(f, "ctlGroup", "001"))
        NewKey(objView, 6, "Scan", "rdoBox_Acs", Sub(f) Pick(f, "ctlBox", "0007"))
        NewKey(objView, 7, "Fax", "rdoIPAddressFax_Acs", Sub(f) Text(f, "ctlIpAddFax", "txtHost", "fax.example.com"), "rdoColor_Acs")

        Assert.AreEqual("New | 002 | Scan key 2 | E-mail | x@example.com", Row(objView, 2))
        Assert.AreEqual("New | 003 | Fax key 3 | Fax | 0312345", Row(objView, 3))
        ' The picked speed dial shows its number and the name FaxDevice gave it.
        Assert.AreEqual("New | 004 | Fax key 4 | Speed dial | 0005:Head office", Row(objView, 4))
        Assert.AreEqual("New | 005 | Fax key 5 | Group | 001:Fax team", Row(objView, 5))
        Assert.AreEqual("New | 006 | Scan key 6 | Box | 0007:Team box", Row(objView, 6))
        Assert.AreEqual("New | 007 | Fax key 7 | IP address fax | fax.example.com", Row(objView, 7))
        ' Collection items are zero-based: Item(1) is key 2 and Item(6) is key 7.
        With myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection
            Assert.AreEqual("Scan", .Item(1).SendConfiguration.SendGroup)
            Assert.AreEqual("Fax", .Item(2).SendConfiguration.SendGroup)
            Assert.AreEqual("Color", .Item(6).FaxConfiguration.NetworkFaxMode.Model)
            Assert.AreEqual("Pdf", .Item(6).ScanConfiguration.FileFormat, "a colour fax key sends PDF")
            Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, .Item(2).EditFlag)
        End With
        ' Six new keys and no loaded ones.
        StringAssert.StartsWith("6 / 400", CUi.Find(Of Label)(objView, "lblProgramItemCount").Text)
        CollectionAssert.IsEmpty(CUi.Messages)
    End Sub

    ''' <summary>
    ''' Four attempts at key 2 are each refused with the same required-field message: no name, no
    ''' e-mail address, a speed dial without a pick, and a box without a pick. The slot stays empty
    ''' and unflagged.
    ''' </summary>
    <Test()> _
    Public Sub NewKey_WithoutNameOrDestination_IsRefused()
        Dim objView As MfpProgramKeySetting = OpenKeys(AddressOf FaxDevice)
        ' One message answer per refused attempt, all registered before the first attempt.
        CUi.OnMessage()
        CUi.OnMessage()
        CUi.OnMessage()
        CUi.OnMessage()
        ' "" is not Nothing, so If(strName, ...) in NewKey keeps the empty name.
        NewKey(objView, 2, "Scan", "rdoEmail_Acs", Sub(f) Text(f, "ctlEmail", "txtAddress", "x@example.com"), strName:="")
        NewKey(objView, 2, "Scan", "rdoEmail_Acs", Sub(f) Text(f, "ctlEmail", "txtAddress", ""))
        ' The empty destination step leaves the speed-dial panel without a pick.
        NewKey(objView, 2, "Fax", "rdoSpeedDial_Acs", Sub(f)
                                                         End Sub)
        NewKey(objView, 2, "Scan", "rdoBox_Acs", Sub(f)
                                                   End Sub)
        Dim strNecessary As String = CUi.Text("ValidateError_Neccesary")
        ' Each refusal keeps the edit dialog open, so CloseWith cancels it and the key is not
        ' stored.
        CollectionAssert.AreEqual(New String() {strNecessary, strNecessary, strNecessary, strNecessary}, CUi.Messages)
        Assert.AreEqual(" | 002 |  | Not registered | ", Row(objView, 2))
        Assert.AreEqual(CEnumDefine.EEditFlag.NonData, myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection(1).EditFlag)
    End Sub

    ''' <summary>
    ''' A loaded fax key gets scan settings through the detail dialog. Opening and closing the edit
    ''' dialog untouched keeps the key without scan settings of its own. Valid values are stored,
    ''' the key is marked updated, and the changed row in the dialog is marked. An erase width of 99
    ''' together with ultra super fine on A3 is refused: the dialog stays open, the erase row shows
    ''' the maximum-value error and the combination list names the conflict. After cancelling, the
    ''' key keeps its earlier resolution.
    ''' </summary>
    <Test()> _
    Public Sub ScanSettings_AreStored_OutOfRangeAndForbiddenCombinationsListed()
        Dim objView As MfpProgramKeySetting = OpenKeys(Nothing, LoadedKey(1, "Fax key", "Fax", "Fax", "0312345"))
        ' The key was loaded without its own scan settings: opened and closed, it keeps that.
        EditKey(objView, 1, Sub(f)
                            End Sub)
        Assert.IsFalse(myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection(0).IsEnableScanSetting)
        Dim strMark As String = Nothing
        EditKey(objView, 1, Sub(f) OpenDetail(Of Detail.FScanSetting)(f, "btnScanSetting_AcsD", Sub(d)
                                                                       Choose(d, "ctlResolution", "cmbData", "SuperFine")
                                                                       Choose(d, "ctlFileFormat", "cmbData", "Pdf")
                                                                       CUi.Find(Of RadioButton)(d, "rdoBothSide_Acs").Checked = True
                                                                       Choose(d, "ctlDensity", "cmbData", "2")
                                                                       StandardSize(d, "A4")
                                                                       FrameErase(d, "5")
                                                                       ' Read inside the dialog while it is still open.
                                                                       strMark = SettingRow(d, Utility.CConst.TypeProgramKey.ctlDensity).Text
                                                                       CloseWith(d, "btnOK")
                                                                   End Sub))
        Dim objKey As CProgramKey = myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        With objKey.ScanConfiguration
            Assert.AreEqual("SuperFine", .Resolution.Type)
            Assert.AreEqual("Pdf", .FileFormat)
            Assert.IsTrue(.IsDuplexMode)
            Assert.AreEqual("2", objKey.JobCommonConfiguration.ImageAdjust.Density)
            Assert.AreEqual("A4", .OriginalSize.SizeCode)
            ' StandardSize sets portrait after choosing the size.
            Assert.AreEqual("Portrait", .OriginalSize.FeedDirection)
            Assert.IsFalse(.OriginalSize.IsAutoInfo)
            Assert.IsTrue(.OriginalErase.IsFrameErase)
            Assert.AreEqual("5", .OriginalErase.Top)
        End With
        ' Storing scan settings gives the key scan settings of its own.
        Assert.IsTrue(objKey.IsEnableScanSetting)
        Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, objKey.EditFlag)
        Assert.AreEqual(CUi.Text("EditMode_Update"), strMark, "the changed row is marked")

        ' A width over 50 mm and ultra super fine on A3 (forbidden by the data file) are refused.
        Dim strCombination As String = Nothing
        Dim strResult As String = Nothing
        ' These are filled inside the dialog steps because the dialog is closed by the time the
        ' test checks them.
        Dim enmResult As DialogResult
        ' One answer for the message that erroneous data exists.
        CUi.OnMessage()
        EditKey(objView, 1, Sub(f) OpenDetail(Of Detail.FScanSetting)(f, "btnScanSetting_AcsD", Sub(d)
                                                                       Choose(d, "ctlResolution", "cmbData", "UltraSuperFine")
                                                                       StandardSize(d, "A3")
                                                                       FrameErase(d, "99")
                                                                       ' Pressed without CloseWith so the dialog's result
                                                                       ' can be read while it stays open.
                                                                       Press(d, "btnOK")
                                                                       enmResult = d.DialogResult
                                                                       strResult = SettingRow(d, Utility.CConst.TypeProgramKey.ctlErase).SubItems(4).Text
                                                                       strCombination = CUi.Find(Of TextBox)(d, "txtCombiErrorList").Text
                                                                       Press(d, "btnCancel")
                                                                   End Sub), "btnCancel")
        Assert.AreEqual(DialogResult.None, enmResult, "the dialog stays open")
        Assert.AreEqual(CUi.Text("ValidateError_MaxValue"), strResult)
        StringAssert.Contains("Ultra super fine cannot be used with A3 originals.", strCombination)
        CollectionAssert.AreEqual(New String() {CUi.Text("Error_ErrorDataExist")}, CUi.Messages)
        ' Still the value stored by the first edit.
        Assert.AreEqual("SuperFine", myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection(0).ScanConfiguration.Resolution.Type)
    End Sub

    ''' <summary>
    ''' Opens the communication detail dialog for a loaded fax key and sets notification mail, job
    ''' name, mail subject and body, F-code and a send timer. All are stored on the key, the key
    ''' counts as having its own communication settings, and its row is marked as changed.
    ''' </summary>
    <Test()> _
    Public Sub CommunicationSettings_NotificationNamesMailAndFaxOptions_AreStored()
        Dim objView As MfpProgramKeySetting = OpenKeys(AddressOf FaxDevice, LoadedKey(1, "Fax key", "Fax", "Fax", "0312345"))
        EditKey(objView, 1, Sub(f) OpenDetail(Of Detail.FCommunicationSetting)(f, "btnCommunicationSetting_AcsD", Sub(d)
                                                                                Dim objMail As Control = CUi.Find(Of Control)(d, "ctlEmail")
                                                                                CUi.Find(Of CheckBox)(objMail, "chkData_Acs").Checked = True
                                                                                CUi.Find(Of TextBox)(objMail, "txtItem").Text = "me@example.com"
                                                                                Text(d, "ctlFileName", "txtData", "Daily")
                                                                                ' Row 1 of the subject list is stored as subject
                                                                                ' number 2 and row 0 of the body list as number 1,
                                                                                ' one above each row index.
                                                                                SelectText(d, Utility.CConst.TypeProgramKey.ctlEmailTitle, "ctlEmailTitle", 1)
                                                                                SelectText(d, Utility.CConst.TypeProgramKey.ctlEmailContent, "ctlEmailContent", 0)
                                                                                Dim objFCode As Control = CUi.Find(Of Control)(d, "ctlFCode")
                                                                                CUi.Find(Of CheckBox)(objFCode, "chkData_Acs").Checked = True
                                                                                Text(d, "ctlFCode", "txtSUB", "1234")
                                                                                Text(d, "ctlFCode", "txtPWD", "99")
                                                                                Dim objTime As Control = CUi.Find(Of Control)(d, "ctlTime")
                                                                                CUi.Find(Of CheckBox)(objTime, "chkData_Acs").Checked = True
                                                                                ' 22 and 30 are read back as "22:30".
                                                                                CUi.Find(Of NumericUpDown)(objTime, "numHour").Value = 22
                                                                                CUi.Find(Of NumericUpDown)(objTime, "numMinutes").Value = 30
                                                                                CloseWith(d, "btnOK")
                                                                            End Sub))
        Dim objKey As CProgramKey = myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        With objKey.SendConfiguration
            Assert.IsTrue(.NotificationMode.IsNotification)
            Assert.AreEqual("me@example.com", .NotificationMode.EmailMode.ToInfo)
            Assert.AreEqual("2", .EmailInfo.SubjectNo)
            Assert.AreEqual("1", .EmailInfo.ContentsNo)
        End With
        Assert.AreEqual("Daily", objKey.JobCommonConfiguration.JobInfo.JobName)
        With objKey.FaxConfiguration.FaxSendMode
            Assert.IsTrue(.IsFCode)
            Assert.AreEqual("1234", .TxSUB)
            Assert.AreEqual("99", .TxPWD)
            Assert.IsTrue(.Timer.IsEnable)
            Assert.AreEqual("22:30", .Timer.TimeAccessValue.Hour & ":" & .Timer.TimeAccessValue.Minute)
        End With
        Assert.IsTrue(objKey.IsEnableCommunicationSetting)
        Assert.AreEqual("Changed | 001 | Fax key | Fax | 0312345", Row(objView, 1))
    End Sub

    ''' <summary>
    ''' The device cannot send internet fax. Key 3 is deleted, then keys 1 and 2 are copied and
    ''' pasted at slot 5. The internet-fax key is dropped after the user agrees, so only key 1 lands
    ''' in slot 5 and slot 6 stays empty. Deleting that new key again leaves a plain empty slot
    ''' rather than a deletion mark.
    ''' </summary>
    <Test()> _
    Public Sub DeleteCopyPaste_PasteDropsKeysTheDeviceCannotSend()
        Dim objView As MfpProgramKeySetting = OpenKeys(Sub(objDevice) objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Ifax = "False", _
                                                       LoadedKey(1, "Mail key", "Scan", "Email", "a@example.com"), _
                                                       LoadedKey(2, "Ifax key", "Fax", "Ifax", "i@example.com"), _
                                                       LoadedKey(3, "Old key", "Scan", "Email", "old@example.com"))
        Dim objKeys As CProgramKeyCollection = myWindow.TargetDevice.DeviceData.Address.ProgramKeyCollection

        SelectRows(objView, 3)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objView, "btnDelete_Acs")
        ' A loaded key that is deleted keeps a delete flag until it is written.
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, objKeys(2).EditFlag)
        Assert.AreEqual("Delete | 003 |  | Not registered | ", Row(objView, 3))

        ' Both keys copied; the internet-fax key is dropped on paste, after asking.
        SelectRows(objView, 1, 2)
        CUi.Click(objView, "btnCopy_Acs")
        SelectRows(objView, 5)
        Assert.IsTrue(CUi.Find(Of Button)(objView, "btnPaste_Acs").Enabled)
        ' Yes answers the question about the key that cannot be sent, recorded as
        ' Error_NothingCopyData.
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objView, "btnPaste_Acs")
        Assert.AreEqual("New | 005 | Mail key | E-mail | a@example.com", Row(objView, 5))
        ' The pasted key takes the number of its new slot.
        Assert.AreEqual("005", objKeys(4).KeyNo)
        Assert.AreEqual(" | 006 |  | Not registered | ", Row(objView, 6))

        ' A new key deleted again is simply an empty slot.
        SelectRows(objView, 5)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objView, "btnDelete_Acs")
        ' A key that was never on the device goes back to no data when it is deleted.
        Assert.AreEqual(CEnumDefine.EEditFlag.NonData, objKeys(4).EditFlag)
        CollectionAssert.AreEqual(New String() {CUi.Text("Message_DeleteAddressItem"), CUi.Text("Error_NothingCopyData"), CUi.Text("Message_DeleteAddressItem")}, CUi.Messages)
        ' Keys 1 and 2 remain: key 3 was deleted and the pasted key removed again.
        StringAssert.StartsWith("2 / 400", CUi.Find(Of Label)(objView, "lblProgramItemCount").Text)
    End Sub

    ''' <summary>
    ''' Any change on the screen makes the program-key node bold and appends the update mark to its
    ''' text. Writing stores the keys: the deleted slot comes back empty and the new key comes back
    ''' as unedited data. The node then loses its mark and the write button is disabled.
    ''' </summary>
    <Test()> _
    Public Sub TreeMarksTheNode_WritingStoresTheKeys()
        Dim objView As MfpProgramKeySetting = OpenKeys(Nothing, LoadedKey(1, "Old key", "Scan", "Email", "old@example.com"))
        Dim strPlain As String = ProgramKeyNode().Text
        ' Not bold before any change.
        Assert.IsFalse(ProgramKeyNode().NodeFont.Bold)

        NewKey(objView, 2, "Scan", "rdoEmail_Acs", Sub(f) Text(f, "ctlEmail", "txtAddress", "x@example.com"))
        SelectRows(objView, 1)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objView, "btnDelete_Acs")
        Assert.IsTrue(ProgramKeyNode().NodeFont.Bold)
        StringAssert.StartsWith(strPlain & "(" & CUi.Text("EditMode_Update") & ")", ProgramKeyNode().Text)

        ' The write button belongs to the window, not to the program-key view.
        CUi.Click(myWindow, "btnWrite_AcsD")
        ' The bed's device data holds what the write stored.
        With myBed.DeviceData("mfp1").Address.ProgramKeyCollection
            Assert.AreEqual(CEnumDefine.EEditFlag.NonData, .Item(0).EditFlag)
            Assert.AreEqual("", .Item(0).Name)
            Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, .Item(1).EditFlag)
            Assert.AreEqual("Scan key 2", .Item(1).Name)
            Assert.AreEqual("Email", .Item(1).SendConfiguration.AddressInfo.SendMode)
            Assert.AreEqual("x@example.com", .Item(1).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        End With
        Assert.AreEqual(strPlain, ProgramKeyNode().Text)
        Assert.IsFalse(CUi.Find(Of Button)(myWindow, "btnWrite_AcsD").Enabled, "nothing left to write")
    End Sub

#Region "Helpers"
    ''' <summary>A key as loaded from the device in slot intNo: default settings, the destination given.</summary>
    Private Function LoadedKey(ByVal intNo As Integer, ByVal strName As String, ByVal strGroup As String, ByVal strMode As String, _
                               ByVal strAddress As String) As CProgramKey
        Dim objKey As New CProgramKey
        ' D3 pads to three digits, so 1 becomes "001", as the list shows.
        objKey.KeyNo = intNo.ToString("D3")
        objKey.Name = strName
        ' Marked unedited, as keys read from the device are.
        objKey.EditFlag = CEnumDefine.EEditFlag.NoEditData
        objKey.SendConfiguration.SendGroup = strGroup
        objKey.SendConfiguration.AddressInfo.SendMode = strMode
        ' The destination is written after SettingDefault, so the defaults cannot replace it.
        Utility.CProgramKey.SettingDefault(objKey)
        With objKey.SendConfiguration.AddressInfo
            ' Only these three modes get a destination; any other mode is left without one.
            Select Case strMode
                Case "Email"
                    .EmailMode.ToInfo = strAddress
                Case "Ifax"
                    .IfaxMode.ToInfo = strAddress
                Case "Fax"
                    .FaxMode.PhoneNumber = strAddress
            End Select
        End With
        Return objKey
    End Function

    ''' <summary>
    ''' IP-address fax; speed dial 5 a fax number, group 1 a fax group, user box 0007; mail
    ''' subjects and texts 1 and 2.
    ''' </summary>
    Private Sub FaxDevice(ByVal objDevice As CDevice)
        With objDevice.DeviceData
            .DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
            ' Slot 5 (index 4) becomes a fax speed dial, listed as 0005 when picked.
            Dim objAbbr As CAbbr = CTestData.NewAbbr(5, "Head office", "")
            objAbbr.SendConfiguration.AddressInfo.SendMode = "Fax"
            objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "0399"
            .Address.AbbrCollection(4) = objAbbr
            ' Group index 0 is listed as 001.
            With .Address.GroupAbbrCollection(0)
                .EditFlag = CEnumDefine.EEditFlag.NoEditData
                .Name = "Fax team"
                .SendGroup = "Fax"
            End With
            Dim objBox As New Device.Box.CBoxInfo
            objBox.BoxID = "0007"
            objBox.ComInf.BoxName = "Team box"
            .DeviceBox.UserBoxList.Add(objBox)
            ' Two subjects and two bodies are entered, so SelectText has two rows in each list.
            For i As Integer = 0 To 1
                With .DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(i)
                    .IsEntry = True
                    .SubjectTitle = "Subject " & (i + 1)
                End With
                With .DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(i)
                    .IsEntry = True
                    .Content = "Body " & (i + 1)
                End With
            Next
        End With
    End Sub

    ''' <summary>Opens the window on a device (changed as given) holding the keys, shows the program-key screen.</summary>
    Private Function OpenKeys(ByVal objChange As Action(Of CDevice), ByVal ParamArray objKeys() As CProgramKey) As MfpProgramKeySetting
        ' Each key goes to index KeyNo - 1, so "003" fills slot 3. objChange runs before the keys
        ' are placed.
        myBed.MakeDevice("mfp1", Sub(objDevice)
                                     If objChange IsNot Nothing Then objChange(objDevice)
                                     For Each objKey As CProgramKey In objKeys
                                         objDevice.DeviceData.Address.ProgramKeyCollection(CInt(objKey.KeyNo) - 1) = objKey.Copy()
                                     Next
                                 End Sub)
        myWindow = myBed.OpenWindow("mfp1")
        Return CUi.ShowNode(Of MfpProgramKeySetting)(myWindow, CR1Ph30PluginTypes.FunctionTreeNodeType.AddressProgramType)
    End Function

    Private Function ProgramKeyNode() As TreeNode
        Return CUi.Node(myWindow, CR1Ph30PluginTypes.FunctionTreeNodeType.AddressProgramType)
    End Function

    ''' <summary>The texts of the list row of a key number, joined with " | "; Nothing when not shown.</summary>
    Private Function Row(ByVal objView As MfpProgramKeySetting, ByVal intNo As Integer) As String
        ' Tag holds the zero-based slot, hence intNo - 1. A row hidden by the filter is not among
        ' the items, so Nothing is returned.
        For Each objItem As ListViewItem In CUi.Find(Of ListView)(objView, "lstProgramKey").Items
            If CInt(objItem.Tag) = intNo - 1 Then
                Return String.Join(" | ", objItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Selects the rows of the key numbers, as clicks in the list do.</summary>
    Private Sub SelectRows(ByVal objView As MfpProgramKeySetting, ByVal ParamArray intNos() As Integer)
        ' Every row is set, so rows not listed are deselected. Example: SelectRows(v, 1, 2)
        ' selects the rows tagged 0 and 1.
        For Each objItem As ListViewItem In CUi.Find(Of ListView)(objView, "lstProgramKey").Items
            objItem.Selected = intNos.Contains(CInt(objItem.Tag) + 1)
        Next
        ' Selection set in code bypasses the list's own handling, so the view's buttons are
        ' refreshed here.
        objView.SetButtonsEnabled()
    End Sub

    ''' <summary>Types into a text box of a panel (or editor) of a dialog.</summary>
    Private Sub Text(ByVal objRoot As Control, ByVal strPanel As String, ByVal strBox As String, ByVal strText As String)
        CUi.Find(Of TextBox)(CUi.Find(Of Control)(objRoot, strPanel), strBox).Text = strText
    End Sub

    ''' <summary>Chooses the item of the value in a combo box of an editor.</summary>
    Private Sub Choose(ByVal objRoot As Control, ByVal strEditor As String, ByVal strCombo As String, ByVal strValue As String)
        Dim objCombo As ComboBox = CUi.Find(Of ComboBox)(CUi.Find(Of Control)(objRoot, strEditor), strCombo)
        ' Matches on the item's value rather than its shown text; First throws when no item has
        ' that value.
        objCombo.SelectedItem = objCombo.Items.Cast(Of CComboBoxListItem)().First(Function(i) i.ValueMember = strValue)
    End Sub

    Private Sub StandardSize(ByVal objDialog As Form, ByVal strSize As String)
        ' The standard-size option is set before its size and orientation are chosen.
        CUi.Find(Of RadioButton)(objDialog, "rdoStandard_Acs").Checked = True
        Choose(objDialog, "ctlSize", "cmbSizeCode", strSize)
        CUi.Find(Of RadioButton)(objDialog, "rdoPortrait_Acs").Checked = True
    End Sub

    Private Sub FrameErase(ByVal objDialog As Form, ByVal strTop As String)
        ' The erase box is checked before its top value is typed.
        CUi.Find(Of CheckBox)(CUi.Find(Of Control)(objDialog, "ctlErase"), "chkData_Acs").Checked = True
        Text(objDialog, "ctlErase", "txtTop", strTop)
    End Sub

    ''' <summary>The row of an editor in a detail dialog's list.</summary>
    Private Function SettingRow(ByVal objDialog As Form, ByVal enmType As Utility.CConst.TypeProgramKey) As ListViewItem
        ' Tag holds the setting type; First throws when the dialog has no row of that type.
        Return CUi.Find(Of ListView)(objDialog, "lstSetting").Items.Cast(Of ListViewItem)().First(Function(i) CInt(i.Tag) = enmType)
    End Function

    ''' <summary>Shows the editor by clicking its row, then chooses a row of its list with its select button.</summary>
    Private Sub SelectText(ByVal objDialog As Form, ByVal enmType As Utility.CConst.TypeProgramKey, ByVal strEditor As String, ByVal intIndex As Integer)
        ' Selecting the row shows its editor, which the next line finds.
        SettingRow(objDialog, enmType).Selected = True
        Dim objEditor As Control = CUi.Find(Of Control)(objDialog, strEditor)
        CUi.Find(Of ListView)(objEditor, "lstView").Items(intIndex).Selected = True
        Press(objEditor, "btnSelect_AcsD")
    End Sub

    ''' <summary>
    ''' Picks the row numbered strNo in the list the panel's browse button opens; each row's number
    ''' must be laid out in its row, where the user sees it.
    ''' </summary>
    Private Sub Pick(ByVal objEdit As Form, ByVal strPanel As String, ByVal strNo As String)
        ' The answer is registered before the browse button opens the list. Each row's number
        ' column must lie at the row's own height, so a number laid out elsewhere fails the test.
        ' Only the row with the matching number stays selected.
        CUi.OnDialog(Of FSelectList)(Sub(f)
                                         For Each objItem As ListViewItem In CUi.Find(Of ListView)(f, "lstSelect").Items
                                             Assert.AreEqual(objItem.Bounds.Y, objItem.SubItems(1).Bounds.Y, objItem.SubItems(1).Text & " shown")
                                             objItem.Selected = (objItem.SubItems(1).Text = strNo)
                                         Next
                                         CloseWith(f, "btnOK")
                                     End Sub)
        Press(CUi.Find(Of Control)(objEdit, strPanel), "btnBrowse_AcsD")
    End Sub

    ''' <summary>Clicks the button; a dialog its check keeps open is cancelled (its message is recorded).</summary>
    Private Sub CloseWith(ByVal objDialog As Form, ByVal strButton As String)
        Press(objDialog, strButton)
        ' A result still None after the press means the dialog's check kept it open, so the dialog
        ' is cancelled.
        If objDialog.DialogResult = DialogResult.None Then Press(objDialog, "btnCancel")
    End Sub

    ''' <summary>
    ''' Clicks a button without pumping messages: while a dialog's steps run (Later) nothing must
    ''' look like a dialog left unanswered; dialogs the click opens are answered in their own loop.
    ''' </summary>
    Private Sub Press(ByVal objRoot As Control, ByVal strButton As String)
        CUi.Find(Of Button)(objRoot, strButton).PerformClick()
    End Sub

    ''' <summary>Makes a key in an empty row: group, mode (and model) in FSelectMode, then a name and the destination.</summary>
    Private Sub NewKey(ByVal objView As MfpProgramKeySetting, ByVal intNo As Integer, ByVal strGroup As String, ByVal strMode As String, _
                       ByVal objDestination As Action(Of Form), Optional ByVal strModel As String = Nothing, Optional ByVal strName As String = Nothing)
        ' The empty row is selected first, so the edit button makes a new key there.
        SelectRows(objView, intNo)
        CUi.OnDialog(Of FSelectMode)(Sub(f)
                                         ' The group radio button's name is built from strGroup;
                                         ' "Scan" gives rdoScanGroup_Acs.
                                         CUi.Find(Of RadioButton)(f, "rdo" & strGroup & "Group_Acs").Checked = True
                                         CUi.Find(Of RadioButton)(f, strMode).Checked = True
                                         If strModel IsNot Nothing Then CUi.Find(Of RadioButton)(f, strModel).Checked = True
                                         CUi.Click(f, "btnOK")
                                     End Sub)
        CUi.OnDialog(Of FSingleEdit)(Sub(f) CUi.Later(f, Sub()
                                                             ' With no name given, the key is named from its
                                                             ' group and number, such as "Fax key 3".
                                                             CUi.Find(Of TextBox)(f, "txtName").Text = If(strName, strGroup & " key " & intNo)
                                                             objDestination(f)
                                                             CloseWith(f, "btnOK")
                                                         End Sub))
        ' Both dialog answers are registered before this click, which opens the dialogs.
        CUi.Click(objView, "btnEdit_AcsD")
    End Sub

    ''' <summary>Opens a key's edit dialog, runs the steps in it, then closes it with the button.</summary>
    Private Sub EditKey(ByVal objView As MfpProgramKeySetting, ByVal intNo As Integer, ByVal objSteps As Action(Of Form), _
                        Optional ByVal strClose As String = "btnOK")
        ' Passing btnCancel as strClose closes the dialog without storing anything.
        SelectRows(objView, intNo)
        CUi.OnDialog(Of FSingleEdit)(Sub(f) CUi.Later(f, Sub()
                                                             objSteps(f)
                                                             CloseWith(f, strClose)
                                                         End Sub))
        CUi.Click(objView, "btnEdit_AcsD")
    End Sub

    ''' <summary>Opens a detail dialog with the edit dialog's button and runs the steps in it.</summary>
    Private Sub OpenDetail(Of TDialog As Form)(ByVal objEdit As Form, ByVal strButton As String, ByVal objSteps As Action(Of Form))
        ' The steps run through CUi.Later, so buttons inside them must be pressed with Press.
        CUi.OnDialog(Of TDialog)(Sub(d) CUi.Later(d, Sub() objSteps(d)))
        Press(objEdit, strButton)
    End Sub
#End Region

End Class
