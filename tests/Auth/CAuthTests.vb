Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AuthSetting
Imports NodeType = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.CR1Ph30PluginTypes.FunctionTreeNodeType

''' <summary>The account and user screens' jobs, each run in the device window as a user runs it.</summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CAuthTests
    Inherits CBedFixture

    ''' <summary>
    ''' Opens mfp1 with the two accounts and two users that OpenAuth makes, then checks both lists
    ''' and their count labels. The account label reads "2 / 10" because MaxEntry's 20 entries, less
    ''' the 10 that AssignedAuthUser gives to users, leave 10 for accounts. The user label's 10 is
    ''' AssignedAuthUser itself. The middle part reorders and hides columns through the column
    ''' dialog and checks that headers and row cells move together.
    ''' </summary>
    <Test()> _
    Public Sub Lists_ShowEntriesAndCounts_ColumnsHiddenAndMoved()
        Dim objWindow As FDeviceView = OpenAuth("mfp1")
        Dim objTracks As MfpTrackSetting = CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType)
        Dim lstTrack As ListView = CUi.Find(Of ListView)(objTracks, "lstTrack")
        ' Column index 1 carries the account names, in the order the collection holds them.
        CollectionAssert.AreEqual(New String() {"Sales", "Dev"}, CUi.Column(lstTrack, 1))
        StringAssert.StartsWith("2 / 10", CUi.Find(Of Label)(objTracks, "lblTrackItemCount").Text)

        ' The name column goes one place down, the total limit is hidden.
        CUi.OnDialog(Of GUI.Common.FListColumnSetting)(Sub(f)
                                                          ' The checked list holds the column captions as
                                                          ' CUi.Text returns them, so items are found by
                                                          ' caption rather than by position.
                                                          Dim clb As CheckedListBox = CUi.Find(Of CheckedListBox)(f, "clbColumn")
                                                          clb.SetItemChecked(clb.Items.IndexOf(CUi.Text("ListColumn_TotalLimit")), False)
                                                          ' Selecting item 0 and pressing down once moves that
                                                          ' item one place. The later checks expect it to be
                                                          ' the name column, whose header goes from index 1 to
                                                          ' index 2 of the list view.
                                                          clb.SelectedIndex = 0
                                                          CUi.Click(f, "btnDown")
                                                          CUi.Click(f, "btnOK")
                                                      End Sub)
        ' The dialog handler is registered before this click so it is ready when the click opens
        ' the column setting dialog. Every dialog and message in this class follows the same
        ' order: handler first, then the click that brings it up.
        CUi.Click(objTracks, "btnListColumnSetting_AcsD")
        Dim objHeaders As List(Of String) = lstTrack.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToList()
        Assert.AreEqual(CUi.Text("ListColumn_TrackName"), objHeaders(2))
        CollectionAssert.DoesNotContain(objHeaders, CUi.Text("ListColumn_TotalLimit"))
        CollectionAssert.AreEqual(New String() {"Sales", "Dev"}, CUi.Column(lstTrack, 2))
        ' Comparing the header count with the sub-item count of a row checks that the rows were
        ' rebuilt along with the headers, so no cell sits under the wrong caption once the total
        ' limit column is gone.
        Assert.AreEqual(objHeaders.Count, lstTrack.Items(0).SubItems.Count)

        ' The user list is read through its own node. Its count label shares the 10 that
        ' AssignedAuthUser sets.
        Dim objUsers As MfpUserSetting = CUi.ShowNode(Of MfpUserSetting)(objWindow, NodeType.AuthUserType)
        CollectionAssert.AreEqual(New String() {"alice", "bob"}, CUi.Column(CUi.Find(Of ListView)(objUsers, "lstUser"), 1))
        StringAssert.StartsWith("2 / 10", CUi.Find(Of Label)(objUsers, "lblUserItemCount").Text)
    End Sub

    ''' <summary>
    ''' Hides the total limit column, reloads the device with btnLoad_AcsD, and checks that the
    ''' column is still hidden in the list shown afterwards.
    ''' </summary>
    <Test()> _
    Public Sub ListColumns_AHiddenColumnStaysHiddenAfterLoad()
        Dim objWindow As FDeviceView = OpenAuth("mfp1")
        CUi.OnDialog(Of GUI.Common.FListColumnSetting)(Sub(f)
                                                          Dim clb As CheckedListBox = CUi.Find(Of CheckedListBox)(f, "clbColumn")
                                                          clb.SetItemChecked(clb.Items.IndexOf(CUi.Text("ListColumn_TotalLimit")), False)
                                                          CUi.Click(f, "btnOK")
                                                      End Sub)
        CUi.Click(CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType), "btnListColumnSetting_AcsD")
        CUi.Click(objWindow, "btnLoad_AcsD")
        ' The account view is fetched again through ShowNode after the load instead of reusing the
        ' earlier reference, so the check reads whatever list the window shows once loading is
        ' done.
        Dim lstTrack As ListView = CUi.Find(Of ListView)(CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType), "lstTrack")
        CollectionAssert.DoesNotContain(lstTrack.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToList(), CUi.Text("ListColumn_TotalLimit"))
    End Sub

    ''' <summary>
    ''' Adds an account by choosing a template from the list dialog, then adds a user with the user
    ''' template applied automatically. It checks the new entries in the device data the window
    ''' edits.
    ''' </summary>
    <Test()> _
    Public Sub Add_FromChosenTemplate_AndFromTheDefaultTemplateAutomatically()
        Dim objWindow As FDeviceView = OpenAuth("mfp1")
        Dim objTracks As MfpTrackSetting = CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType)
        ' Two handlers are queued for the account add: first the template list, answered with OK
        ' on its default choice, then the edit form with the new name and password.
        CUi.OnDialog(Of GUI.Setting.Authentication.Track.Template.FList)(Sub(f) CUi.Click(f, "btnOK"))
        CUi.OnDialog(Of GUI.Setting.Authentication.Track.FEdit)(Sub(f) FillAndOK(f, "txtTrackName", "QA", "txtTrackPassword", "3333"))
        CUi.Click(objTracks, "btnAdd_AcsD")
        ' The new account is appended after "Sales" and "Dev", so it is read at index 2 and
        ' carries CreateData until it is written.
        Dim objTrack As CTrackInfo = objWindow.TargetDevice.DeviceData.Authentication.TrackCollection(2)
        Assert.AreEqual("QA", objTrack.TrackSetting.TrackName)
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, objTrack.EditFlag)
        ' Three entries count against the 10 account slots: the 2 loaded plus the one just added.
        StringAssert.StartsWith("3 / 10", CUi.Find(Of Label)(objTracks, "lblTrackItemCount").Text)

        ' The user template allows colour printing; with AutoApply it is used without asking.
        objWindow.GetTemplate().UserTemplateAutoApply = True
        ' Changing the first user template here, before the add, is what makes the colour print
        ' box come up ticked in the edit form.
        objWindow.GetTemplate().UserTemplateList(0).Template.AuthUserSetting.ColorPrint.IsPrint = True
        Dim objUsers As MfpUserSetting = CUi.ShowNode(Of MfpUserSetting)(objWindow, NodeType.AuthUserType)
        ' No template list handler is queued for users, because with UserTemplateAutoApply on the
        ' edit form opens directly with the template values.
        CUi.OnDialog(Of GUI.Setting.Authentication.User.FEdit)(Sub(f)
                                                                  Assert.IsTrue(CUi.Find(Of CheckBox)(f, "chkColorPrint_Acs").Checked)
                                                                  FillAndOK(f, "txtUserName", "carol", "txtPassword", "pass3")
                                                              End Sub)
        CUi.Click(objUsers, "btnAdd_AcsD")
        Dim objUser As CUserInfo = objWindow.TargetDevice.DeviceData.Authentication.UserCollection(2)
        Assert.AreEqual("carol", objUser.AuthUserSetting.UserName)
        Assert.IsTrue(objUser.AuthUserSetting.ColorPrint.IsPrint)
        ' CUi.Waiting is expected to be 0 here, after the two dialogs of the account add and the
        ' one of the user add have all been answered.
        Assert.AreEqual(0, CUi.Waiting)
    End Sub

    ''' <summary>
    ''' At the High security level, an account named like an existing one and a user password of one
    ''' repeated letter are both refused. Each refusal leaves its form open, and the collections
    ''' keep their two entries.
    ''' </summary>
    <Test()> _
    Public Sub Add_DuplicateNameOrWeakPasswordAtHighSecurity_RefusedWithMessage()
        ' The change action runs after OpenAuth's defaults, so the security level is set before
        ' the window opens and reads it.
        Dim objWindow As FDeviceView = OpenAuth("mfp1", Sub(d) d.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel = "High")
        ' Both auto-apply flags are set so that no template list dialog comes before either edit
        ' form.
        objWindow.GetTemplate().TrackTemplateAutoApply = True
        objWindow.GetTemplate().UserTemplateAutoApply = True
        Dim objTracks As MfpTrackSetting = CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType)
        ' "Sales" is already loaded, so the name check fails whatever the password.
        RefusedThenCancelled(Of GUI.Setting.Authentication.Track.FEdit)("txtTrackName", "Sales", "txtTrackPassword", "abcdefgh")
        CUi.Click(objTracks, "btnAdd_AcsD")
        Dim objUsers As MfpUserSetting = CUi.ShowNode(Of MfpUserSetting)(objWindow, NodeType.AuthUserType)
        ' "carol" is a new name, so only the password "aaaaaaaa" can be refused here.
        RefusedThenCancelled(Of GUI.Setting.Authentication.User.FEdit)("txtUserName", "carol", "txtPassword", "aaaaaaaa")
        CUi.Click(objUsers, "btnAdd_AcsD")

        ' Messages are collected in the order they are shown: the name error from the account
        ' form, then the password error from the user form.
        CollectionAssert.AreEqual(New String() {CUi.Text("ValidateError_TrackNameDuplicated"), CUi.Text("Error_PasswordAgreement")}, CUi.Messages)
        Assert.AreEqual(2, objWindow.TargetDevice.DeviceData.Authentication.TrackCollection.Count)
        Assert.AreEqual(2, objWindow.TargetDevice.DeviceData.Authentication.UserCollection.Count)
    End Sub

    ''' <summary>
    ''' Edits one account through the menu, edits two users at once where only ticked fields apply,
    ''' then deletes one loaded and one newly added user and checks how each kind of entry is
    ''' removed.
    ''' </summary>
    <Test()> _
    Public Sub Edit_One_Several_OnlyTickedFieldsChange_AndDelete()
        Dim objWindow As FDeviceView = OpenAuth("mfp1")
        Dim objAuth As CAuthentication = objWindow.TargetDevice.DeviceData.Authentication
        Dim objTracks As MfpTrackSetting = CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType)
        ' The name is kept as "Sales", so only the password changes.
        CUi.OnDialog(Of GUI.Setting.Authentication.Track.FEdit)(Sub(f) FillAndOK(f, "txtTrackName", "Sales", "txtTrackPassword", "9999"))
        ' The modify menu item acts on the account list shown, and the change lands on the first
        ' account, TrackCollection(0).
        CUi.Click(CUi.MenuItem(objWindow, "mnuEditModify"))
        Assert.AreEqual("9999", objAuth.TrackCollection(0).TrackSetting.TrackPassword)
        ' A loaded entry that is changed moves to UpdateData rather than CreateData.
        Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, objAuth.TrackCollection(0).EditFlag)

        ' Both users: the address is ticked and changed, copying allowed; the passwords stay.
        Dim objUsers As MfpUserSetting = CUi.ShowNode(Of MfpUserSetting)(objWindow, NodeType.AuthUserType)
        ' Rows 0 and 1 select both users for one multi-entry edit.
        CUi.SelectRows(objUsers, "lstUser", 0, 1)
        CUi.OnDialog(Of GUI.Setting.Authentication.User.FEdit)(Sub(f)
                                                                  ' With several users selected the password box is
                                                                  ' disabled, so one password cannot be set on all of
                                                                  ' them at once.
                                                                  Assert.IsFalse(CUi.Find(Of TextBox)(f, "txtPassword").Enabled)
                                                                  ' The address is applied only because its edit box
                                                                  ' is ticked. Fields left unticked keep each user's
                                                                  ' own value.
                                                                  CUi.Find(Of CheckBox)(f, "chkEditAddress_Acs").Checked = True
                                                                  CUi.Find(Of TextBox)(f, "txtAddress").Text = "team@example.com"
                                                                  CUi.Find(Of CheckBox)(f, "chkCopy_Acs").Checked = True
                                                                  CUi.Click(f, "btnOK")
                                                              End Sub)
        CUi.Click(objUsers, "btnEdit_AcsD")
        ' Both users take the shared address and the copy permission, and both are marked
        ' UpdateData.
        For Each objUser As CUserInfo In objAuth.UserCollection
            Assert.AreEqual("team@example.com", objUser.AuthUserSetting.Address)
            Assert.IsTrue(objUser.AuthUserSetting.FunctionLimit.IsEnableCopy)
            Assert.AreEqual(CEnumDefine.EEditFlag.UpdateData, objUser.EditFlag)
        Next
        ' Passwords and names are checked user by user to confirm the multi edit did not copy them
        ' across.
        CollectionAssert.AreEqual(New String() {"alice123", "bob12345"}, objAuth.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.Password).ToArray())
        CollectionAssert.AreEqual(New String() {"alice", "bob"}, objAuth.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName).ToArray())

        ' bob, as loaded, is marked to delete; a user added in the window goes at once.
        objWindow.GetTemplate().UserTemplateAutoApply = True
        ' Carol is added here so that one row of the deletion was created in the window and the
        ' other was loaded.
        CUi.OnDialog(Of GUI.Setting.Authentication.User.FEdit)(Sub(f) FillAndOK(f, "txtUserName", "carol", "txtPassword", "pass3"))
        CUi.Click(objUsers, "btnAdd_AcsD")
        ' Row 1 is bob, loaded from the device, and row 2 is carol, just added.
        CUi.SelectRows(objUsers, "lstUser", 1, 2)
        ' The Yes answer is queued for the confirmation that the delete button asks for.
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objUsers, "btnDelete_Acs")
        ' The count drops from 3 to 2. Carol, never written, is removed from the collection, while
        ' bob stays in it at index 1 marked DeleteData.
        Assert.AreEqual(2, objAuth.UserCollection.Count)
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, objAuth.UserCollection(1).EditFlag)
        ' Bob's row still shows in the list, so the list keeps 2 rows.
        Assert.AreEqual(2, CUi.Find(Of ListView)(objUsers, "lstUser").Items.Count)
        ' The label counts only entries not marked to delete, so alice alone gives "1 / 10".
        StringAssert.StartsWith("1 / 10", CUi.Find(Of Label)(objUsers, "lblUserItemCount").Text)
        ' The only message recorded is the delete confirmation.
        CollectionAssert.AreEqual(New String() {CUi.Text("Message_DeleteAddressItem")}, CUi.Messages)

        ' Added after the row marked to delete, the new user is the row selected.
        CUi.OnDialog(Of GUI.Setting.Authentication.User.FEdit)(Sub(f) FillAndOK(f, "txtUserName", "dave", "txtPassword", "pass4"))
        CUi.Click(objUsers, "btnAdd_AcsD")
        ' Dave goes in after bob's marked row. The selected row's second column shows the new
        ' name, so the selection follows the added entry.
        Assert.AreEqual("dave", CUi.Find(Of ListView)(objUsers, "lstUser").SelectedItems(0).SubItems(1).Text)
    End Sub

    ''' <summary>
    ''' Copies users within one window and accounts from one window into another. Entries whose name
    ''' the target already holds are dropped after a question, and only new ones are added.
    ''' </summary>
    <Test()> _
    Public Sub CopyPaste_WithinAndAcrossWindows_DuplicatesDroppedAfterTheQuestion()
        Dim objWindow1 As FDeviceView = OpenAuth("mfp1")
        ' The second device drops its second account, leaving "Sales" only.
        Dim objWindow2 As FDeviceView = OpenAuth("mfp2", Sub(d) d.DeviceData.Authentication.TrackCollection.RemoveAt(1))
        ' Within the window both users are there already: after the question nothing is added.
        Dim objUsers1 As MfpUserSetting = CUi.ShowNode(Of MfpUserSetting)(objWindow1, NodeType.AuthUserType)
        ' Both users of the first window are copied and pasted back into it, where both names
        ' already exist.
        CUi.SelectRows(objUsers1, "lstUser", 0, 1)
        CUi.Click(CUi.MenuItem(objWindow1, "mnuEditCopy"))
        CUi.OnMessage(DialogResult.Yes)
        ' The paste asks its question, which the handler queued just before answers with Yes, and
        ' the user count stays at 2.
        CUi.Click(CUi.MenuItem(objWindow1, "mnuEditPaste"))
        Assert.AreEqual(2, objWindow1.TargetDevice.DeviceData.Authentication.UserCollection.Count)

        ' Both accounts into the other device, which has "Sales" only: "Dev" is added.
        Dim objTracks1 As MfpTrackSetting = CUi.ShowNode(Of MfpTrackSetting)(objWindow1, NodeType.AuthAccountType)
        ' Both accounts are copied from the first window.
        CUi.SelectRows(objTracks1, "lstTrack", 0, 1)
        CUi.Click(CUi.MenuItem(objWindow1, "mnuEditCopy"))
        ' The account node of the second window is shown before pasting, so the paste menu acts on
        ' that list.
        Dim objTracks2 As MfpTrackSetting = CUi.ShowNode(Of MfpTrackSetting)(objWindow2, NodeType.AuthAccountType)
        CUi.OnMessage(DialogResult.Yes)
        ' "Sales" is dropped as a duplicate and "Dev" is appended.
        CUi.Click(CUi.MenuItem(objWindow2, "mnuEditPaste"))
        Dim objCollection As CTrackInfoCollection = objWindow2.TargetDevice.DeviceData.Authentication.TrackCollection
        CollectionAssert.AreEqual(New String() {"Sales", "Dev"}, objCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName).ToArray())
        ' The pasted account is new to this device, so it is marked CreateData.
        Assert.AreEqual(CEnumDefine.EEditFlag.CreateData, objCollection(1).EditFlag)
        CollectionAssert.AreEqual(New String() {"Sales", "Dev"}, CUi.Column(CUi.Find(Of ListView)(objTracks2, "lstTrack"), 1))
        ' Each of the two pastes met duplicates and recorded Error_NothingCopyData once.
        CollectionAssert.AreEqual(New String() {CUi.Text("Error_NothingCopyData"), CUi.Text("Error_NothingCopyData")}, CUi.Messages)
    End Sub

    ''' <summary>
    ''' Marks the counters of all accounts for clearing, sets total limits by two calculation
    ''' methods, checks the limit's range, and writes. After the write the device holds cleared
    ''' counters and the new limits.
    ''' </summary>
    <Test()> _
    Public Sub CounterClearAndLimit_FollowTheCalculationMethod_WithinOneToTheMaximum()
        ' Sales gets a total limit of 300, switched on, and a total counter of 120, the values the
        ' limit calculations start from. Dev keeps its limit off.
        Dim objWindow As FDeviceView = OpenAuth("mfp1", Sub(d)
                                                            With d.DeviceData.Authentication.TrackCollection(0)
                                                                .TrackSetting.TotalPrint.IsLimitOn = True
                                                                .TrackSetting.TotalPrint.Limit = "300"
                                                                .TrackCounter.TotalCounterList.Add(New Device.UserAuth.Parameter.CCounter With {.CounterType = "Total", .Count = "120"})
                                                            End With
                                                        End Sub)
        Dim objAuth As CAuthentication = objWindow.TargetDevice.DeviceData.Authentication
        CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType)
        CUi.OnDialog(Of GUI.Setting.Authentication.Track.FCounterClear)(Sub(f)
                                                                           ' The all-items choice applies the clearing to both
                                                                           ' accounts, not only the selected one.
                                                                           CUi.Find(Of RadioButton)(f, "rdoAllItem_Acs").Checked = True
                                                                           CUi.Click(f, "btnOK")
                                                                       End Sub)
        CUi.Click(CUi.MenuItem(objWindow, "mnuClearCounterTrack"))
        ' Clearing only marks each account with IsExecuteCounterClear and UpdateData; the counters
        ' themselves stay until the write.
        Assert.IsTrue(objAuth.TrackCollection.Cast(Of CTrackInfo).All(Function(t) t.IsExecuteCounterClear AndAlso t.EditFlag = CEnumDefine.EEditFlag.UpdateData))

        ' Counter 120 + 50 on the selected account only; the account with no limit keeps none.
        SetLimits(objWindow, "rdoAddCounterValue_Acs", "50", False)
        ' Adding to the counter uses the counter still held, 120, because the clearing is only
        ' marked: 120 + 50 gives 170, which replaces 300.
        Assert.AreEqual("170", objAuth.TrackCollection(0).TrackSetting.TotalPrint.Limit)
        ' With the selected-item scope and no off-to-on switch, Dev's limit stays off.
        Assert.IsFalse(objAuth.TrackCollection(1).TrackSetting.TotalPrint.IsLimitOn)

        ' Old limit + 9999999 stops at the maximum; switched on where all limits were off.
        SetLimits(objWindow, "rdoAddOriginalLimitValue_Acs", "9999999", True)
        ' Adding to the old limit gives 170 + 9999999 = 10000169, which is held at 9999999.
        Assert.AreEqual("9999999", objAuth.TrackCollection(0).TrackSetting.TotalPrint.Limit)
        ' With the off-to-on box ticked and all items chosen, Dev's limit is switched on and gets
        ' the capped value too.
        Assert.IsTrue(objAuth.TrackCollection(1).TrackSetting.TotalPrint.IsLimitOn)
        Assert.AreEqual("9999999", objAuth.TrackCollection(1).TrackSetting.TotalPrint.Limit)

        ' 0 is out of the range: refused with its message, nothing changes.
        CUi.OnDialog(Of GUI.Setting.Authentication.Track.FCounterLimit)(Sub(f)
                                                                           ' 0 lies below the allowed range, whose lower end
                                                                           ' the test name gives as one.
                                                                           CUi.Find(Of ComboBox)(f, "cmbTotal").Text = "0"
                                                                           ' ClickLater lets the queued message handler answer
                                                                           ' the refusal. The form stays open, and the next
                                                                           ' handler cancels it.
                                                                           CUi.ClickLater(f, "btnOK")
                                                                       End Sub)
        CUi.OnMessage()
        CUi.OnDialog(Of GUI.Setting.Authentication.Track.FCounterLimit)(Sub(f) CUi.Click(f, "btnCancel"))
        CUi.Click(CUi.MenuItem(objWindow, "mnuSettingLimitTrack"))
        ' Only the range message was recorded, and the limit stays as it was set before.
        CollectionAssert.AreEqual(New String() {CUi.Text("Message_Limit_Over")}, CUi.Messages)
        Assert.AreEqual("9999999", objAuth.TrackCollection(0).TrackSetting.TotalPrint.Limit)

        ' Written: the device has cleared the counters and keeps the limits.
        CUi.Click(objWindow, "btnWrite_AcsD")
        ' After the write, myBed gives the data stored for mfp1.
        With myBed.DeviceData("mfp1").Authentication.TrackCollection(0)
            ' The marked clearing was carried out by the write: the counter is "0" and the mark is
            ' reset.
            Assert.AreEqual("0", .TrackCounter.TotalCounter)
            Assert.IsFalse(.IsExecuteCounterClear)
            Assert.AreEqual("9999999", .TrackSetting.TotalPrint.Limit)
        End With
    End Sub

    ''' <summary>
    ''' Opens the mode dialog from the root node at the High security level. It checks refused
    ''' combinations, the limits on the entry division, the division's effect on both count labels,
    ''' and that switching to user authentication only removes the account node.
    ''' </summary>
    <Test()> _
    Public Sub AuthModeAndDivision_Changed_InvalidCombinationAndTooManyEntriesRefused()
        Dim objWindow As FDeviceView = OpenAuth("mfp1", Sub(d) d.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel = "High")
        ' The root node is selected first, and the mode and division menu items are used from
        ' there.
        CUi.SelectNode(objWindow, NodeType.AuthRootType)

        ' At the high security level the user list on the panel and printing without
        ' authentication are refused together; the dialog stays open.
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f)
                                                                       ' At High security, turning on the user list and
                                                                       ' printing without authentication together is the
                                                                       ' combination refused.
                                                                       CUi.Find(Of CheckBox)(f, "chkListOn_Acs").Checked = True
                                                                       CUi.Find(Of CheckBox)(f, "chkNoAuthPrint_Acs").Checked = True
                                                                       CUi.ClickLater(f, "btnOK")
                                                                   End Sub)
        CUi.OnMessage()
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f) CUi.Click(f, "btnCancel"))
        CUi.Click(CUi.MenuItem(objWindow, "mnuAuthModeChange"))
        ' Both refusals come in a single message, so the count is 1 and each text is looked for
        ' inside it.
        Assert.AreEqual(1, CUi.Messages.Count)
        StringAssert.Contains(CUi.Text("Error_SecurityMode_BanNoAuthPrint"), CUi.Messages(0))
        StringAssert.Contains(CUi.Text("Error_SecurityMode_BanUserListOn"), CUi.Messages(0))
        ' The refused dialog was cancelled, so IsListOn keeps its value.
        Assert.IsFalse(objWindow.TargetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsListOn)

        ' More entries than the device's 20 are refused, with the field in focus.
        Dim strFocus As String = ""
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f)
                                                                       ' 21 is one more than MaxEntry's 20.
                                                                       CUi.Find(Of TextBox)(f, "txtAssignedAuthUser").Text = "21"
                                                                       ' The extra action runs after the click and records
                                                                       ' which control has focus, expected to be the field
                                                                       ' that failed.
                                                                       CUi.ClickLater(f, "btnOK", Sub() strFocus = f.ActiveControl.Name)
                                                                   End Sub)
        CUi.OnMessage()
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f) CUi.Click(f, "btnCancel"))
        CUi.Click(CUi.MenuItem(objWindow, "mnuAuthCounterDivisionChange"))
        ' Messages keep accumulating through the test, so this is the second one, at index 1.
        Assert.AreEqual(CUi.Text("ValidateError_MaxValue"), CUi.Messages(1))
        Assert.AreEqual("txtAssignedAuthUser", strFocus)

        ' An empty field is refused and the setting stays.
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f)
                                                                       ' An empty count is refused with the required-value
                                                                       ' message rather than a range message.
                                                                       CUi.Find(Of TextBox)(f, "txtAssignedAuthUser").Text = ""
                                                                       CUi.ClickLater(f, "btnOK")
                                                                   End Sub)
        CUi.OnMessage()
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f) CUi.Click(f, "btnCancel"))
        CUi.Click(CUi.MenuItem(objWindow, "mnuAuthCounterDivisionChange"))
        Assert.AreEqual(CUi.Text("ValidateError_Neccesary"), CUi.Messages(2))
        ' OpenAuth's "10" is kept after both refusals.
        Assert.AreEqual("10", objWindow.TargetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser)

        ' The division: 15 of the 20 entries go to users, 5 to accounts.
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f)
                                                                       ' Opened from the division menu item, the form has
                                                                       ' the mode combo disabled, so only the division can
                                                                       ' change.
                                                                       Assert.IsFalse(CUi.Find(Of ComboBox)(f, "cmbAuthMode").Enabled)
                                                                       CUi.Find(Of TextBox)(f, "txtAssignedAuthUser").Text = "15"
                                                                       CUi.Click(f, "btnOK")
                                                                   End Sub)
        CUi.Click(CUi.MenuItem(objWindow, "mnuAuthCounterDivisionChange"))
        ' The root node is still selected after the dialog closes.
        Assert.AreEqual(NodeType.AuthRootType, CUi.Tree(objWindow).SelectedNode.Tag)
        ' Users get 15 of the 20 entries and accounts the other 5, so the labels read "2 / 15" and
        ' "2 / 5".
        StringAssert.StartsWith("2 / 15", CUi.Find(Of Label)(CUi.ShowNode(Of MfpUserSetting)(objWindow, NodeType.AuthUserType), "lblUserItemCount").Text)
        StringAssert.StartsWith("2 / 5", CUi.Find(Of Label)(CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType), "lblTrackItemCount").Text)

        ' Written, then users only: the account node goes.
        CUi.Click(objWindow, "btnWrite_AcsD")
        ' The division reaches the device only with the write.
        Assert.AreEqual("15", myBed.DeviceData("mfp1").Authentication.AuthSetting.AuthMode.AssignedAuthUser)
        CUi.SelectNode(objWindow, NodeType.AuthRootType)
        CUi.OnDialog(Of GUI.Setting.Authentication.FAuthModeChange)(Sub(f)
                                                                       ' Choosing UserAuth in the simple mode list turns
                                                                       ' account tracking off, as the TrackType check below
                                                                       ' shows.
                                                                       CUi.Find(Of ComboBox)(f, "cmbAuthMode").SelectedValue = CAuthSetting.EAuthModeSimple.UserAuth.ToString
                                                                       CUi.Click(f, "btnOK")
                                                                   End Sub)
        CUi.Click(CUi.MenuItem(objWindow, "mnuAuthModeChange"))
        Assert.AreEqual(NodeType.AuthRootType, CUi.Tree(objWindow).SelectedNode.Tag)
        ' The account node is removed from the tree while the user node remains, and TrackType
        ' becomes "None".
        Assert.IsNull(CUi.Node(objWindow, NodeType.AuthAccountType))
        Assert.IsNotNull(CUi.Node(objWindow, NodeType.AuthUserType))
        Assert.AreEqual("None", objWindow.TargetDevice.DeviceData.Authentication.AuthSetting.TrackMode.TrackType)
    End Sub

    ''' <summary>
    ''' Adds a user and deletes an account, checks that the tree marks the changed nodes and their
    ''' root, writes, and checks what the device stores. A second window, opened with a nameless
    ''' user, shows the error mark and blocks writing.
    ''' </summary>
    <Test()> _
    Public Sub Tree_MarksEditsAndErrors_WriteStoresAccountsAndUsers()
        Dim objWindow As FDeviceView = OpenAuth("mfp1")
        Dim objUsers As MfpUserSetting = CUi.ShowNode(Of MfpUserSetting)(objWindow, NodeType.AuthUserType)
        ' The user node's text before any edit is kept to compare after the write, when the edit
        ' mark should be gone.
        Dim strPlain As String = CUi.Node(objWindow, NodeType.AuthUserType).Text
        objWindow.GetTemplate().UserTemplateAutoApply = True
        CUi.OnDialog(Of GUI.Setting.Authentication.User.FEdit)(Sub(f)
                                                                  FillAndOK(f, "txtUserName", "carol", "txtPassword", "pass3")
                                                              End Sub)
        CUi.Click(objUsers, "btnAdd_AcsD")
        Dim objTracks As MfpTrackSetting = CUi.ShowNode(Of MfpTrackSetting)(objWindow, NodeType.AuthAccountType)
        ' Row 1 is "Dev", the account to be deleted.
        CUi.SelectRows(objTracks, "lstTrack", 1)
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objTracks, "btnDelete_Acs")
        ' The root node is marked along with the account and user nodes, each with the update text
        ' in brackets and a bold font. The node type is passed as the failure message.
        For Each enmType As NodeType In New NodeType() { _
                NodeType.AuthRootType, NodeType.AuthAccountType, NodeType.AuthUserType}
            Dim objNode As TreeNode = CUi.Node(objWindow, enmType)
            StringAssert.Contains("(" & CUi.Text("EditMode_Update"), objNode.Text, enmType.ToString)
            Assert.IsTrue(objNode.NodeFont.Bold)
        Next

        CUi.Click(objWindow, "btnWrite_AcsD")
        With myBed.DeviceData("mfp1").Authentication
            ' After the write, "Dev" is gone from the device, and carol is stored after the two
            ' loaded users with the password that was typed.
            CollectionAssert.AreEqual(New String() {"Sales"}, .TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName).ToArray())
            CollectionAssert.AreEqual(New String() {"alice", "bob", "carol"}, .UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName).ToArray())
            Assert.AreEqual("pass3", .UserCollection(2).AuthUserSetting.Password)
        End With
        ' The write leaves the user node's text as it was before the edits.
        Assert.AreEqual(strPlain, CUi.Node(objWindow, NodeType.AuthUserType).Text)

        ' A user read with no name is in error: marked, and nothing can be written.
        Dim objWindow2 As FDeviceView = OpenAuth("mfp2", Sub(d) d.DeviceData.Authentication.UserCollection(1).AuthUserSetting.UserName = "")
        ' The second device's second user had its name cleared before the window opened, so the
        ' node shows the error text.
        Dim objNode2 As TreeNode = CUi.Node(objWindow2, NodeType.AuthUserType)
        StringAssert.Contains("(" & CUi.Text("EditMode_Error"), objNode2.Text)
        ' While an entry is in error, the write button is disabled.
        Assert.IsFalse(CUi.Find(Of Button)(objWindow2, "btnWrite_AcsD").Enabled)
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Makes a device that authenticates users and tracks accounts with them (20 entries, 10 for
    ''' users), holding the accounts "Sales" and "Dev" and the users "alice" (Sales) and "bob", and
    ''' opens its window.
    ''' </summary>
    Private Function OpenAuth(ByVal strAddress As String, Optional ByVal objChange As Action(Of CDevice) = Nothing) As FDeviceView
        ' The set-up action fills in the defaults before objChange runs, so a test's change can
        ' override any default or remove an entry.
        myBed.MakeDevice(strAddress, Sub(objDevice)
                                         With objDevice.DeviceData.Authentication
                                             .AuthSetting.AuthMode.AuthType = "Device"
                                             .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
                                             ' 10 of the 20 entries go to users, and the remaining
                                             ' 10 are what the account count labels show.
                                             .AuthSetting.AuthMode.AssignedAuthUser = "10"
                                             .AuthCapability.MaxEntry = "20"
                                             .TrackCollection.Add(NewTrack("Sales", "sales123"))
                                             .TrackCollection.Add(NewTrack("Dev", "dev12345"))
                                             .UserCollection.Add(NewUser("alice", "alice123"))
                                             .UserCollection.Add(NewUser("bob", "bob12345"))
                                             ' Only alice is tied to an account, "Sales".
                                             .UserCollection(0).AuthUserSetting.TrackName = "Sales"
                                         End With
                                         ' objChange is optional, and Nothing leaves the defaults
                                         ' as they are.
                                         If objChange IsNot Nothing Then objChange(objDevice)
                                     End Sub)
        ' The window is opened after the device data is complete, so it loads whatever the change
        ' made.
        Return myBed.OpenWindow(strAddress)
    End Function

    ''' <summary>Types into two text boxes of a dialog and clicks its OK.</summary>
    Private Sub FillAndOK(ByVal f As Form, ByVal strBox1 As String, ByVal strText1 As String, ByVal strBox2 As String, ByVal strText2 As String)
        ' The two boxes are filled in order and OK is clicked directly, which suits forms whose OK
        ' is accepted without a message box.
        CUi.Find(Of TextBox)(f, strBox1).Text = strText1
        CUi.Find(Of TextBox)(f, strBox2).Text = strText2
        CUi.Click(f, "btnOK")
    End Sub

    ''' <summary>
    ''' Answers the next edit dialog: types, clicks OK once the answer is done (the refusal's
    ''' message box is answered), then cancels the dialog, which stayed open.
    ''' </summary>
    Private Sub RefusedThenCancelled(Of TForm As Form)(ByVal strBox1 As String, ByVal strText1 As String, ByVal strBox2 As String, ByVal strText2 As String)
        CUi.OnDialog(Of TForm)(Sub(f)
                                   CUi.Find(Of TextBox)(f, strBox1).Text = strText1
                                   CUi.Find(Of TextBox)(f, strBox2).Text = strText2
                                   ' ClickLater defers the OK so that the handler queued next can
                                   ' answer the refusal's message box.
                                   CUi.ClickLater(f, "btnOK")
                               End Sub)
        CUi.OnMessage()
        ' The second handler for the same form type cancels it, since a refused form stays open.
        CUi.OnDialog(Of TForm)(Sub(f) CUi.Click(f, "btnCancel"))
    End Sub

    ''' <summary>Sets the total limit of the selected account through the limit dialog.</summary>
    Private Sub SetLimits(ByVal objWindow As FDeviceView, ByVal strMethod As String, ByVal strValue As String, ByVal blnOffToOn As Boolean)
        CUi.OnDialog(Of GUI.Setting.Authentication.Track.FCounterLimit)(Sub(f)
                                                                           ' blnOffToOn also picks the scope: all accounts when
                                                                           ' switching limits on, the selected account
                                                                           ' otherwise.
                                                                           CUi.Find(Of RadioButton)(f, If(blnOffToOn, "rdoAllItem_Acs", "rdoSelectedItem_Acs")).Checked = True
                                                                           CUi.Find(Of RadioButton)(f, strMethod).Checked = True
                                                                           ' The total box is ticked so that the value in
                                                                           ' cmbTotal applies to the total limit.
                                                                           CUi.Find(Of CheckBox)(f, "chkTotal_Acs").Checked = True
                                                                           CUi.Find(Of ComboBox)(f, "cmbTotal").Text = strValue
                                                                           CUi.Find(Of CheckBox)(f, "chkSettingOffToOn_Acs").Checked = blnOffToOn
                                                                           CUi.Click(f, "btnOK")
                                                                       End Sub)
        ' This menu item opens the limit dialog that the handler above answers.
        CUi.Click(CUi.MenuItem(objWindow, "mnuSettingLimitTrack"))
    End Sub
#End Region

End Class
