Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.SubjectContext
Imports PrefixSuffixEdit = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.PrefixSuffix.FSingleEdit
Imports NodeType = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.CR1Ph30PluginTypes.FunctionTreeNodeType

''' <summary>
''' The title, text and prefix/suffix lists of the device window: list, edit, default, delete,
''' tree mark and write, each through the screen's own buttons and dialogs.
''' </summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CTextTests
    Inherits CBedFixture

    ''' <summary>
    ''' Set by OpenDevice, which each test calls first; every helper below reads the window through
    ''' this field.
    ''' </summary>
    Private myWindow As FDeviceView

#Region "Helpers"
    ''' <summary>
    ''' A device with titles 1 "Scanned" and 2 "Invoice", texts 1 "Hello" and 2 "Regards", the
    ''' first of each the default, prefix/suffix pair 1 "in-"/"-out" and pair 3 with the suffix
    ''' "-end" only; the window opened on it (with the host's options given).
    ''' </summary>
    Private Sub OpenDevice(ByVal ParamArray strOptions() As String)
        ' The lists are zero-based, so title 1 is SubjectSettingList(0) and "pair 3" is index 2 of
        ' the prefix and suffix lists. Each filled slot gets NoEditData, so the window opens with
        ' it counted as registered but unedited.
        myBed.MakeDevice("mfp1", Sub(objDevice)
                                     With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                                         SetSubject(.SubjectSettingList(0), "Scanned")
                                         SetSubject(.SubjectSettingList(1), "Invoice")
                                         SetContent(.ContentSettingList(0), "Hello")
                                         SetContent(.ContentSettingList(1), "Regards")
                                         ' The prefix and suffix of one pair sit at the same index
                                         ' in two separate lists. Index 2 gets a suffix only, and
                                         ' its prefix slot is left untouched.
                                         .PrefixSettingList(0).Prefix = "in-"
                                         .PrefixSettingList(0).EditFlag = CEnumDefine.EEditFlag.NoEditData
                                         .SuffixSettingList(0).Suffix = "-out"
                                         .SuffixSettingList(0).EditFlag = CEnumDefine.EEditFlag.NoEditData
                                         .SuffixSettingList(2).Suffix = "-end"
                                         .SuffixSettingList(2).EditFlag = CEnumDefine.EEditFlag.NoEditData
                                         ' The defaults are one-based numbers held as strings. "1"
                                         ' marks index 0 as the default, and the lists show that
                                         ' row as "01*".
                                         .ScanDefault.SendDetailMode.Email.SubjectNo = "1"
                                         .ScanDefault.SendDetailMode.Email.ContentNo = "1"
                                     End With
                                 End Sub)
        ' The test's options go after "--host mfp1", so a test can add "--functions" without
        ' repeating the host.
        myWindow = myBed.OpenWindow(New String() {"--host", "mfp1"}.Concat(strOptions).ToArray())
    End Sub

    ''' <summary>
    ''' Setting IsEntry together with NoEditData makes the slot a registered entry that has not been
    ''' edited. Later edits then become UpdateData instead of CreateData.
    ''' </summary>
    Private Shared Sub SetSubject(ByVal objSubject As Parameter.CSubjectSetting, ByVal strTitle As String)
        objSubject.SubjectTitle = strTitle
        objSubject.IsEntry = True
        objSubject.EditFlag = CEnumDefine.EEditFlag.NoEditData
    End Sub

    ''' <summary>
    ''' Does the same as SetSubject, for the text list.
    ''' </summary>
    Private Shared Sub SetContent(ByVal objContent As Parameter.CContentSetting, ByVal strText As String)
        objContent.Content = strText
        objContent.IsEntry = True
        objContent.EditFlag = CEnumDefine.EEditFlag.NoEditData
    End Sub

    ''' <summary>Selects the function's node; the list of its screen.</summary>
    Private Function ShowList(ByVal enmType As NodeType, ByVal strList As String) As ListView
        ' ShowView selects the function's tree node and returns the screen it shows. Find then
        ' looks the list up on that screen by its control name.
        Return CUi.Find(Of ListView)(CUi.ShowView(myWindow, enmType), strList)
    End Function

    ''' <summary>Edits the selected row in its dialog: types each text into the box named before it, then OK.</summary>
    Private Sub EditSelected(Of TDialog As Form)(ByVal ParamArray strBoxesAndTexts() As String)
        ' The arguments come in pairs: even indexes name a box and odd indexes hold its text. An
        ' incomplete last pair would index past the end. The handler is registered before the Edit
        ' click below, so it is in place when the dialog opens.
        CUi.OnDialog(Of TDialog)(Sub(objEdit)
                                     For i As Integer = 0 To strBoxesAndTexts.Length - 1 Step 2
                                         CUi.Find(Of Control)(objEdit, strBoxesAndTexts(i)).Text = strBoxesAndTexts(i + 1)
                                     Next
                                     CUi.Click(objEdit, "btnOK")
                                 End Sub)
        ' The Edit button on the current view opens the dialog for the selected row, and the
        ' handler above fills it in and confirms it.
        CUi.Click(CUi.View(myWindow), "btnEdit_AcsD")
    End Sub

    Private ReadOnly Property Scan() As CScan
        Get
            ' This is the window's own device data, not the bed's stored device. Edits therefore
            ' show here before any write.
            Return myWindow.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
        End Get
    End Property

    Private Shared Function Texts(ByVal objRow As ListViewItem) As String
        ' Skip(1) drops sub-item 0, the item's own text. The remaining columns are joined with
        ' "|": a default title row gives "01*|Scanned", and an empty pair gives "02||".
        Return String.Join("|", objRow.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(objSub) objSub.Text))
    End Function
#End Region

    <Test()> _
    Public Sub Lists_ShowTitlesTextsAndPairs_DefaultMarked()
        OpenDevice()
        Dim objTitles As ListView = ShowList(NodeType.AddressTitleType, "lstTitle")
        ' The list shows every slot, registered or not. Ten rows appear although only two titles
        ' were filled.
        Assert.AreEqual(10, objTitles.Items.Count)
        Assert.AreEqual("01*|Scanned", Texts(objTitles.Items(0)))
        Assert.AreEqual("02 |Invoice", Texts(objTitles.Items(1)))

        ' The text screen reuses the list name "lstTitle", while the prefix/suffix screen uses
        ' "lstData".
        Dim objTexts As ListView = ShowList(NodeType.AddressTextType, "lstTitle")
        Assert.AreEqual("01*|Hello", Texts(objTexts.Items(0)))
        Assert.AreEqual("02 |Regards", Texts(objTexts.Items(1)))

        Dim objPairs As ListView = ShowList(NodeType.AddressPrefixSuffixType, "lstData")
        Assert.AreEqual(8, objPairs.Items.Count)
        Assert.AreEqual("01|in-|-out", Texts(objPairs.Items(0)))
        ' An unregistered pair still gets its number, with two blank columns.
        Assert.AreEqual("02||", Texts(objPairs.Items(1)))
    End Sub

    <Test()> _
    Public Sub Edit_ATitleAndAText()
        OpenDevice()
        Dim objTitles As ListView = ShowList(NodeType.AddressTitleType, "lstTitle")
        ' Row 2 is title 3, an empty slot. Filling it makes a new entry (CreateData), while row 1
        ' of the texts below was already registered and becomes UpdateData.
        CUi.SelectRows(objTitles, 2)
        EditSelected(Of FSubjectEdit)("txtMailInfo", "Report")
        Assert.AreEqual("Report", Scan.SubjectSettingList(2).SubjectTitle)
        Assert.IsTrue(Scan.SubjectSettingList(2).IsEntry)
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, Scan.SubjectSettingList(2).EditFlag)
        Assert.AreEqual("03 |Report", Texts(objTitles.Items(2)))

        Dim objTexts As ListView = ShowList(NodeType.AddressTextType, "lstTitle")
        CUi.SelectRows(objTexts, 1)
        EditSelected(Of FContentEdit)("txtMailInfo", "Best regards")
        Assert.AreEqual("Best regards", Scan.ContentSettingList(1).Content)
        Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, Scan.ContentSettingList(1).EditFlag)
        Assert.AreEqual("02 |Best regards", Texts(objTexts.Items(1)))
    End Sub

    <Test()> _
    Public Sub EditText_BlankIsRefused_TooLongFailsTheDefinition()
        OpenDevice()
        Dim objTexts As ListView = ShowList(NodeType.AddressTextType, "lstTitle")
        CUi.SelectRows(objTexts, 1)
        ' The dialog stays open through three clicks. First OK is pressed with blanks only, which
        ' is refused. Then 501 characters are typed and OK fails again. Finally Cancel closes the
        ' dialog so the Edit click can return.
        CUi.OnDialog(Of FContentEdit)(Sub(objEdit)
                                          CUi.Find(Of Control)(objEdit, "txtMailInfo").Text = "   "
                                          CUi.ClickLater(objEdit, "btnOK", _
                                              Sub()
                                                  CUi.Find(Of Control)(objEdit, "txtMailInfo").Text = New String("x"c, 501)
                                                  CUi.ClickLater(objEdit, "btnOK", Sub() CUi.Click(objEdit, "btnCancel"))
                                              End Sub)
                                      End Sub)
        ' One message handler is queued for each of the two expected refusals, in the order they
        ' appear.
        CUi.OnMessage()
        CUi.OnMessage()
        CUi.Click(CUi.View(myWindow), "btnEdit_AcsD")

        ' The message texts go into the failure text, so a wrong count shows what was actually
        ' displayed.
        Assert.AreEqual(2, CUi.Messages.Count, String.Join(" | ", CUi.Messages))
        StringAssert.Contains("must be entered", CUi.Messages(0))
        StringAssert.Contains("too long", CUi.Messages(1))
        ' After Cancel the refused entries never reach the data: the text and its NoEditData flag
        ' are unchanged.
        Assert.AreEqual("Regards", Scan.ContentSettingList(1).Content)
        Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, Scan.ContentSettingList(1).EditFlag)
    End Sub

    <Test()> _
    Public Sub SetDefault_AndDelete()
        OpenDevice()
        Dim objTitles As ListView = ShowList(NodeType.AddressTitleType, "lstTitle")
        CUi.SelectRows(objTitles, 1)
        ' Setting row 1 as the default stores the one-based "2" and moves the "*" from row 0 to
        ' row 1.
        CUi.Click(CUi.View(myWindow), "btnDefaultSetting_Acs")
        Assert.AreEqual("2", Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
        Assert.AreEqual("01 |Scanned", Texts(objTitles.Items(0)))
        Assert.AreEqual("02*|Invoice", Texts(objTitles.Items(1)))
        Assert.IsFalse(CUi.Find(Of Button)(CUi.View(myWindow), "btnDefaultSetting_Acs").Enabled, "the default row is the default already")

        Dim objTexts As ListView = ShowList(NodeType.AddressTextType, "lstTitle")
        CUi.SelectRows(objTexts, 1)
        CUi.Click(CUi.View(myWindow), "btnDefaultSetting_Acs")
        Assert.AreEqual("2", Scan.ScanDefault.SendDetailMode.Email.ContentNo)
        Assert.AreEqual("02*|Regards", Texts(objTexts.Items(1)))

        ' Row 0 is no longer the default, because the default moved to text 2 above. The
        ' confirmation is answered Yes, and it is the only message counted.
        CUi.SelectRows(objTexts, 0)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(CUi.View(myWindow), "btnDelete_Acs")
        Assert.AreEqual(1, CUi.Messages.Count)
        With Scan.ContentSettingList(0)
            Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, .EditFlag)
            Assert.AreEqual("", .Content)
            ' A deleted text is cleared and flagged DeleteData, and IsExist reports false for it.
            Assert.IsFalse(.IsExist())
        End With
        Assert.IsFalse(CUi.Find(Of Button)(CUi.View(myWindow), "btnDelete_Acs").Enabled, "a deleted text can't be deleted again")
    End Sub

    <Test()> _
    Public Sub PrefixSuffix_EditAndDelete()
        OpenDevice()
        Dim objPairs As ListView = ShowList(NodeType.AddressPrefixSuffixType, "lstData")
        ' Pair 2 is empty, so there is nothing to delete.
        CUi.SelectRows(objPairs, 1)
        Assert.IsFalse(CUi.Find(Of Button)(CUi.View(myWindow), "btnDelete_Acs").Enabled, "an empty pair")
        EditSelected(Of PrefixSuffixEdit)("txtPrefix", "scan-", "txtSuffix", "-doc")
        Assert.AreEqual("scan-", Scan.PrefixSettingList(1).Prefix)
        Assert.AreEqual("-doc", Scan.SuffixSettingList(1).Suffix)
        ' Only the prefix flag is checked here. The pair was empty, so its edit is new data.
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, Scan.PrefixSettingList(1).EditFlag)
        Assert.AreEqual("02|scan-|-doc", Texts(objPairs.Items(1)))

        ' A pair that held a suffix only is registered: edited, it is updated, not new.
        CUi.SelectRows(objPairs, 2)
        ' Only the prefix box is typed; the suffix box keeps "-end". Because the pair already held
        ' a suffix, both lists become UpdateData.
        EditSelected(Of PrefixSuffixEdit)("txtPrefix", "top-")
        Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, Scan.PrefixSettingList(2).EditFlag)
        Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, Scan.SuffixSettingList(2).EditFlag)

        ' Deleting a pair marks both the prefix and the suffix at that index as DeleteData and
        ' blanks both columns.
        CUi.SelectRows(objPairs, 0)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(CUi.View(myWindow), "btnDelete_Acs")
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, Scan.PrefixSettingList(0).EditFlag)
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, Scan.SuffixSettingList(0).EditFlag)
        Assert.AreEqual("01||", Texts(objPairs.Items(0)))
    End Sub

    <Test()> _
    Public Sub Edit_MarksTheTreeAndWriteStoresThem_WithTheAddressBook()
        ' "--functions Address" loads only the address book for this window.
        OpenDevice("--functions", "Address")
        Dim objTitles As ListView = ShowList(NodeType.AddressTitleType, "lstTitle")
        ' The node's text is saved before any edit, so the edit mark and its removal can be
        ' compared against it.
        Dim objNode As TreeNode = CUi.SelectNode(myWindow, NodeType.AddressTitleType)
        Dim strPlain As String = objNode.Text
        CUi.SelectRows(objTitles, 1)
        EditSelected(Of FSubjectEdit)("txtMailInfo", "Invoices")
        Assert.AreNotEqual(strPlain, objNode.Text, "the node is marked")

        Dim objPairs As ListView = ShowList(NodeType.AddressPrefixSuffixType, "lstData")
        CUi.SelectRows(objPairs, 0)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(CUi.View(myWindow), "btnDelete_Acs")

        ' After the write, the bed's stored device holds the edit as NoEditData. The deleted
        ' prefix is stored empty with NonData.
        CUi.Click(myWindow, "btnWrite_AcsD")
        With myBed.DeviceData("mfp1").DeviceAdminSetting.PermanentSetting.Scan
            Assert.AreEqual("Invoices", .SubjectSettingList(1).SubjectTitle)
            Assert.AreEqual(CEnumDefine.EEditFlag.NoEditData, .SubjectSettingList(1).EditFlag)
            Assert.AreEqual("", .PrefixSettingList(0).Prefix)
            Assert.AreEqual(CEnumDefine.EEditFlag.NonData, .PrefixSettingList(0).EditFlag)
        End With
        ' The node is fetched again after the write and must show the saved plain text once more.
        objNode = CUi.SelectNode(myWindow, NodeType.AddressTitleType)
        Assert.AreEqual(strPlain, objNode.Text, "the mark is gone once written")
    End Sub

End Class
