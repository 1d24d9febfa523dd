Imports System.IO
Imports DRADEVIO.bt.psa.v2.BackupV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main

''' <summary>The host's calls into the plug-in, each as the host stand-in makes it.</summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CHostCallTests
    Inherits CBedFixture

#Region "Helpers"
    ''' <summary>A device with two speed dials, an account and a user (its data as loaded).</summary>
    Private Sub addEntries(ByVal objDevice As CDevice)
        ' Speed dials 1 and 5 in slots 0 and 4, plus one account and one user. Tests compare
        ' against these, for example names giving "Sales", "Support".
        With objDevice.DeviceData
            .Address.AbbrCollection(0) = CTestData.NewAbbr(1, "Sales", "sales@example.com")
            .Address.AbbrCollection(4) = CTestData.NewAbbr(5, "Support", "support@example.com")
            .Authentication.TrackCollection.Add(CTestData.NewTrack("Accounting", "1111"))
            .Authentication.UserCollection.Add(CTestData.NewUser("suzuki", "pw1"))
        End With
    End Sub

    ''' <summary>
    ''' Saves the device as a local file in the data folder (a backup container encrypted with the
    ''' bed's key), its data as loaded (DeviceDataB02) as a new local file holds it.
    ''' </summary>
    Private Function saveLocal(ByVal objDevice As CDevice, ByVal strName As String) As String
        ' The loaded data moves to DeviceDataB02 and DeviceData becomes an empty new object, which
        ' is why loadLocal callers read DeviceDataB02.
        objDevice.DeviceDataB02 = objDevice.DeviceData
        objDevice.DeviceData = New Device.CDeviceData
        Dim objContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer( _
            New MfpData.DeviceManagement.CBackupDeviceManagementInfo, objDevice)
        Dim strFile As String = Path.Combine(myBed.DataFolder, strName)
        ' Saving is encrypted with the bed's key; a False return fails the test at once.
        Assert.IsTrue(CBackupDataFactory.SaveWithCryptoTo(objContainer, strFile, CTestBed.Key))
        Return strFile
    End Function

    Private Function loadLocal(ByVal strFile As String, Optional ByVal strKey As String = CTestBed.Key) As CDevice
        ' A wrong key or an unreadable file yields Nothing here, and loadLocal passes that on.
        ' Otherwise it returns the device of the container's first MFP entry.
        Dim objContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(strFile, strKey)
        If objContainer Is Nothing Then Return Nothing
        Return objContainer.MfpDataList(0).IntegratedMfpData.Device
    End Function

    ''' <summary>Deletes a speed dial as the user does: its row on the speed-dial screen, Delete, Yes.</summary>
    Private Sub deleteSpeedDial(ByVal objWindow As FDeviceView, ByVal strName As String)
        ' Selecting the speed-dial node makes lstDial the list on screen. Each row is selected
        ' only if some column equals the name, and exactly one row must match.
        CUi.SelectNode(objWindow, CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType)
        Dim objList As ListView = CUi.Find(Of ListView)(objWindow, "lstDial")
        For Each objItem As ListViewItem In objList.Items
            objItem.Selected = objItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(objSub) objSub.Text = strName)
        Next
        Assert.AreEqual(1, objList.SelectedItems.Count, strName & " in the list")
        ' Yes is queued before the click that raises the delete confirmation.
        CUi.OnMessage(DialogResult.Yes)
        CUi.Click(objWindow, "btnDelete_Acs")
    End Sub

    Private Shared Function names(ByVal objList As IEnumerable) As List(Of String)
        Dim objNames As New List(Of String)
        For Each objItem As Object In objList
            ' Name is read late-bound, so the helper works on speed-dial collections of any
            ' data-object version. Unnamed slots are skipped and the list keeps slot order.
            If objItem.Name <> "" Then objNames.Add(objItem.Name)
        Next
        Return objNames
    End Function
#End Region

#Region "Models, market areas"
    <Test()> _
    Public Sub SupportedModels_SixteenKeys()
        ' The plug-in reports 16 supported model keys.
        Assert.AreEqual(16, myBed.Plugin().GetTargetKeyCollection().Count)
    End Sub

    <Test()> _
    Public Sub MarketAreas_TheComboHoldsJapanNorthAmericaEurope()
        Using objForm As New Form, objCombo As New ComboBox
            ' The combo sits on a form so its data binding has a binding context. Each index is
            ' selected in turn to read the bound value, and Europe ends up shown.
            objForm.Controls.Add(objCombo)
            myBed.Plugin().SetMarketAreaDataSource(objCombo)
            Dim objValues As New List(Of String)
            For i As Integer = 0 To objCombo.Items.Count - 1
                objCombo.SelectedIndex = i
                objValues.Add(CStr(objCombo.SelectedValue))
            Next
            CollectionAssert.AreEqual(New String() {"Japan", "NorthAmerica", "Europe"}, objValues)
            Assert.AreEqual("Europe", objCombo.Text)
        End Using
    End Sub
#End Region

#Region "Local files"
    <Test()> _
    Public Sub NewLocalFile_FaxTypeChosen_FullDefaultDeviceSavedEncrypted()
        Dim strFile As String = Path.Combine(myBed.Root, "new.bin")
        ' The new-file command opens the local-file dialog, so its handler is registered first.
        ' Choosing the SIP fax button should carry through to the saved settings.
        CUi.OnDialog(Of FLocalFileSetting)(Sub(objDialog)
                                                CUi.Find(Of RadioButton)(objDialog, "rdoSipFax_Acs").Checked = True
                                                CUi.Click(objDialog, "btnOK")
                                            End Sub)

        ' The file goes to the bed root, not the data folder. Exit code 0 means the run succeeded.
        Assert.AreEqual(0, myBed.Run("new-file", strFile, "--market", "Europe"))

        Assert.IsNull(loadLocal(strFile, "other key"), "a wrong key reads nothing")
        ' The file opens only with the bed's key, and its header carries the format version "2.0".
        Assert.AreEqual("2.0", CBackupDataFactory.LoadFromFileWithCrypto(strFile, CTestBed.Key).FileHeader.FileFormatVersion)
        With loadLocal(strFile).DeviceDataB02
            ' A new local file holds every slot: 2000 speed dials, 100 groups and 400 program
            ' keys.
            Assert.AreEqual(2000, .Address.AbbrCollection.Count)
            Assert.AreEqual(100, .Address.GroupAbbrCollection.Count)
            Assert.AreEqual(400, .Address.ProgramKeyCollection.Count)
            Assert.AreEqual("Europe", .DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)
            Assert.AreEqual("SipFax", .DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo)
            Assert.IsTrue(.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter)
        End With
    End Sub

    <Test()> _
    Public Sub Rekey_ReadWithOneKeySavedWithAnother_WrongKeyOrOtherFormatVersionFails()
        ' The rekey command takes the source file, its key, the target file and the new key.
        Dim strFile As String = saveLocal(myBed.MakeDevice("mfp1", AddressOf addEntries), "old.bin")
        Dim strNew As String = Path.Combine(myBed.Root, "new.bin")
        Dim strBad As String = Path.Combine(myBed.Root, "bad.bin")

        Assert.AreEqual(0, myBed.Run("rekey", strFile, CTestBed.Key, strNew, "new key"))
        ' A wrong source key fails with exit code 1, and the target file is never created.
        Assert.AreEqual(1, myBed.Run("rekey", strFile, "wrong key", strBad, "new key"))
        Dim objContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(strFile, CTestBed.Key)
        ' Rewriting the header to "2.00", a different version string from "2.0", makes the same
        ' rekey fail with exit code 1.
        objContainer.FileHeader.FileFormatVersion = "2.00"
        CBackupDataFactory.SaveWithCryptoTo(objContainer, strFile, CTestBed.Key)
        Assert.AreEqual(1, myBed.Run("rekey", strFile, CTestBed.Key, strBad, "new key"))

        ' The rekeyed file no longer opens with the old key, and with the new key it holds the
        ' same speed dials.
        Assert.IsNull(loadLocal(strNew))
        CollectionAssert.AreEqual(New String() {"Sales", "Support"}, names(loadLocal(strNew, "new key").DeviceDataB02.Address.AbbrCollection))
        Assert.IsFalse(File.Exists(strBad))
    End Sub

    <Test()> _
    Public Sub Convert_TheV20DeviceHoldsTheSameEntries()
        Dim strFile As String = saveLocal(myBed.MakeDevice("mfp1", AddressOf addEntries), "mfp1.bin")
        Dim objPlugin As CR1Ph30Plugin = myBed.Plugin()

        ' One file converts into the older V2 object and into every format. objAll(0) is the V23
        ' device and objAll(1) the V2 one.
        Dim objV20 As DataObject.CDevice = objPlugin.ConvertToV2DataFormat(strFile, CTestBed.Key)
        Dim objAll() As Plugin.InterfaceDefine.IDevice = objPlugin.ConvertToAllDataFormat(strFile, CTestBed.Key)

        ' objData is late-bound, so one set of assertions covers all three object types. Each must
        ' carry the speed dials, the e-mail address in slot 4, the account and the user.
        For Each objData As Object In New Object() {objV20.DeviceDataB02, DirectCast(objAll(1), DataObject.CDevice).DeviceDataB02, _
                                                    DirectCast(objAll(0), CDevice).DeviceDataB02}
            CollectionAssert.AreEqual(New String() {"Sales", "Support"}, names(objData.Address.AbbrCollection))
            Assert.AreEqual("support@example.com", objData.Address.AbbrCollection(4).SendConfiguration.AddressInfo.EmailMode.ToInfo)
            Assert.AreEqual("Accounting", objData.Authentication.TrackCollection(0).TrackSetting.TrackName)
            Assert.AreEqual("suzuki", objData.Authentication.UserCollection(0).AuthUserSetting.UserName)
        Next
        ' The V2 device carries mfp1, the name of the device the file was saved from.
        Assert.AreEqual("mfp1", objV20.SysName)
    End Sub
#End Region

#Region "Administrator, date and time"
    <Test()> _
    Public Sub ConfirmAdmin_RightPasswordTrue_WrongFalse_TheTaskTakesTheConfirmedOne()
        myBed.MakeDevice("mfp1")
        ' The plug-in is started with a wrong administrator password, so the task fails at first.
        Dim objPlugin As CR1Ph30Plugin = myBed.Plugin("--host", "mfp1", "--password", "wrong")

        Assert.IsFalse(objPlugin.GetConfirmAdminWithoutGuiTask().Execute())
        Assert.IsFalse(objPlugin.ConfirmAdmin("still wrong", Nothing))
        ' After ConfirmAdmin accepts the right password, the same task succeeds, so the task uses
        ' the most recently confirmed password.
        Assert.IsTrue(objPlugin.ConfirmAdmin(CTestBed.Password, Nothing))
        Assert.IsTrue(objPlugin.GetConfirmAdminWithoutGuiTask().Execute())
        Assert.AreEqual(0, myBed.Run("confirm-admin-task", "--host", "mfp1"))
    End Sub

    <Test()> _
    Public Sub ConfirmAdmin_NoDeviceAtTheAddress_False()
        ' With no device at the address, both commands exit with 1.
        Assert.AreEqual(1, myBed.Run("confirm-admin", "--host", "nowhere"))
        Assert.AreEqual(1, myBed.Run("confirm-admin-task", "--host", "nowhere"))
    End Sub

    <Test()> _
    Public Sub SetDateTime_TheDeviceHoldsDateTimeAndZone_NotWithAWrongPassword()
        myBed.MakeDevice("mfp1")

        ' A wrong password exits with 1 and the year keeps its earlier value "2000".
        Assert.AreEqual(1, myBed.Run("set-datetime", "--host", "mfp1", "--password", "wrong", "--date", "2024-05-01 10:30"))
        Assert.AreEqual("2000", myBed.DeviceData("mfp1").DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime.Year)
        Assert.AreEqual(0, myBed.Run("set-datetime", "--host", "mfp1", "--date", "2024-05-01 10:30", "--zone", "+09:00"))

        With myBed.DeviceData("mfp1").DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
            ' The device stores each part as an unpadded string, so May is "5". "+09:00" becomes
            ' an enabled zone with direction Plus, 9 hours and 0 minutes.
            CollectionAssert.AreEqual(New String() {"2024", "5", "1", "10", "30"}, New String() {.Year, .Month, .Day, .Hour, .Minute})
            CollectionAssert.AreEqual(New String() {"True", "Plus", "9", "0"}, New String() {.TimeZone2.Enable, .TimeZone2.GmtDirection, .TimeZone2.Hour, .TimeZone2.Minute})
        End With
    End Sub

#End Region

#Region "Bulk copy"
    <Test()> _
    Public Sub BulkCopy_TheSecondDeviceGetsTheFirstsData()
        myBed.MakeDevice("mfp1", AddressOf addEntries)
        myBed.MakeDevice("mfp2")

        ' Bulk copy takes the destination first and the source host as --host.
        Assert.AreEqual(0, myBed.Run("bulk-copy", "mfp2", "--host", "mfp1"))

        With myBed.DeviceData("mfp2")
            CollectionAssert.AreEqual(New String() {"Sales", "Support"}, names(.Address.AbbrCollection))
            ' The destination gets every slot, not only the filled ones, along with the account
            ' and the user.
            Assert.AreEqual(2000, .Address.AbbrCollection.Count)
            Assert.AreEqual("Accounting", .Authentication.TrackCollection(0).TrackSetting.TrackName)
            Assert.AreEqual("suzuki", .Authentication.UserCollection(0).AuthUserSetting.UserName)
        End With
        ' The run leaves three lines in the bulk-copy log under the root's Log folder.
        Assert.AreEqual(3, File.ReadAllLines(Path.Combine(myBed.Root, "Log", "BulkCopy.log")).Length)
    End Sub

    <Test()> _
    Public Sub BulkCopy_DestinationRefusesThePassword_NothingWritten()
        myBed.MakeDevice("mfp1", AddressOf addEntries)
        myBed.MakeDevice("mfp2")

        ' Both a refused destination password and an unreachable source exit with 1, and mfp2
        ' keeps no named speed dials.
        Assert.AreEqual(1, myBed.Run("bulk-copy", "mfp2", "--host", "mfp1", "--dest-password", "wrong"))
        Assert.AreEqual(1, myBed.Run("bulk-copy", "mfp2", "--host", "nowhere"))

        CollectionAssert.IsEmpty(names(myBed.DeviceData("mfp2").Address.AbbrCollection))
    End Sub
#End Region

#Region "Window: load, write, super restore"
    <Test()> _
    Public Sub OpenWindow_OnAStandInDevice()
        myBed.MakeDevice("mfp1")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        ' The window title names the device it was opened on.
        StringAssert.Contains("mfp1", objWindow.Text)
    End Sub

    <Test()> _
    Public Sub WriteAndLoad_Device_WhatIsWrittenIsReadBack()
        myBed.MakeDevice("mfp1", AddressOf addEntries)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        ' The deletion only changes the window's copy, and the write sends it to the device, which
        ' then keeps just Support.
        deleteSpeedDial(objWindow, "Sales")

        CUi.Click(objWindow, "btnWrite_AcsD")

        CollectionAssert.AreEqual(New String() {"Support"}, names(myBed.DeviceData("mfp1").Address.AbbrCollection))
        ' The device is rebuilt holding only "Loaded" in slot 2. Loading must replace both
        ' DeviceData and DeviceDataB02 in the window.
        myBed.MakeDevice("mfp1", Sub(objDevice) objDevice.DeviceData.Address.AbbrCollection(2) = CTestData.NewAbbr(3, "Loaded", "l@example.com"))
        CUi.Click(objWindow, "btnLoad_AcsD")
        CollectionAssert.AreEqual(New String() {"Loaded"}, names(objWindow.TargetDevice.DeviceData.Address.AbbrCollection))
        CollectionAssert.AreEqual(New String() {"Loaded"}, names(objWindow.TargetDevice.DeviceDataB02.Address.AbbrCollection))
    End Sub

    <Test()> _
    Public Sub WriteAndLoad_LocalFile_WhatIsWrittenIsReadBack()
        Dim strFile As String = saveLocal(myBed.MakeDevice("mfp1", AddressOf addEntries), "mfp1.bin")
        ' The file name is given relative to the data folder, where saveLocal put it.
        Dim objWindow As FDeviceView = myBed.OpenWindow("--local", "mfp1.bin")
        deleteSpeedDial(objWindow, "Sales")

        CUi.Click(objWindow, "btnWrite_AcsD")

        ' Writing goes into the local file itself, and reading it with the bed's key shows the
        ' deletion.
        CollectionAssert.AreEqual(New String() {"Support"}, names(loadLocal(strFile).DeviceDataB02.Address.AbbrCollection))
        CUi.Click(objWindow, "btnLoad_AcsD")
        CollectionAssert.AreEqual(New String() {"Support"}, names(objWindow.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Test()> _
    Public Sub Load_NoDeviceAtTheAddress_TheLoadErrorIsShownAndTheWindowCloses()
        ' The load error appears while the window is being opened, so its answer is queued first.
        ' DoEvents lets the queued close run.
        CUi.OnMessage()
        Dim objWindow As FDeviceView = myBed.OpenWindow("nowhere")
        Application.DoEvents()

        CollectionAssert.AreEqual(New String() {"The device data could not be loaded."}, CUi.Messages)
        Assert.IsTrue(objWindow.IsDisposed OrElse Not objWindow.Visible)
    End Sub

    <Test()> _
    Public Sub Reload_TheDeviceNoLongerAnswers_TheLoadErrorOnce_TheWindowKeepsItsData()
        myBed.MakeDevice("mfp1", AddressOf addEntries)
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        ' Deleting the device's file makes it stop answering, so the reload fails once while the
        ' window keeps its earlier data.
        File.Delete(Standin.CDeviceFile.PathOf(myBed.DataFolder, "mfp1"))
        CUi.OnMessage()

        CUi.Click(objWindow, "btnLoad_AcsD")

        CollectionAssert.AreEqual(New String() {"The device data could not be loaded."}, CUi.Messages)
        CollectionAssert.AreEqual(New String() {"Sales", "Support"}, names(objWindow.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.IsTrue(objWindow.Visible)
    End Sub

    <Test()> _
    Public Sub Write_WrongAdminPassword_TheWriteErrorIsShownAndTheDeviceKeepsItsData()
        myBed.MakeDevice("mfp1", AddressOf addEntries)
        ' The wrong administrator password makes the write fail. The device keeps both speed
        ' dials, and the window's slot 0 stays flagged DeleteData.
        Dim objWindow As FDeviceView = myBed.OpenWindow("--host", "mfp1", "--password", "wrong")
        deleteSpeedDial(objWindow, "Sales")
        CUi.OnMessage()

        CUi.Click(objWindow, "btnWrite_AcsD")

        CollectionAssert.Contains(CUi.Messages, "Writing to the device failed.")
        CollectionAssert.AreEqual(New String() {"Sales", "Support"}, names(myBed.DeviceData("mfp1").Address.AbbrCollection))
        Assert.AreEqual(CEnumDefine.EEditFlag.DeleteData, objWindow.TargetDevice.DeviceData.Address.AbbrCollection(0).EditFlag, "the edit stays")
    End Sub

    <Test()> _
    Public Sub SuperRestore_BeforeTheWindowOpens_TheDeviceHoldsTheBackup()
        ' The backup comes from a full device, and mfp1 is then rebuilt empty, so only the restore
        ' can bring the entries back.
        Dim strFile As String = saveLocal(myBed.MakeDevice("mfp1", AddressOf addEntries), "backup.bin")
        myBed.MakeDevice("mfp1")

        ' The restore runs before the window opens. Both the device and the window hold the
        ' backup, and the restore is no longer enabled afterwards.
        Dim objWindow As FDeviceView = myBed.OpenWindow("--host", "mfp1", "--restore", "backup.bin")

        CollectionAssert.AreEqual(New String() {"Sales", "Support"}, names(myBed.DeviceData("mfp1").Address.AbbrCollection))
        CollectionAssert.AreEqual(New String() {"Sales", "Support"}, names(objWindow.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.IsFalse(objWindow.TargetDeviceManagementInfo.SuperRestoreInfo.Enable)
    End Sub

    <Test()> _
    Public Sub SuperRestore_ThatFails_NoWindow_WithAnUnreadableFile_TheWindowOpensUnrestored()
        saveLocal(myBed.MakeDevice("mfp1", AddressOf addEntries), "backup.bin")
        myBed.MakeDevice("mfp1")

        ' With a wrong password the restore fails and no window form is returned.
        Assert.IsNull(myBed.Plugin("--host", "mfp1", "--password", "wrong", "--restore", "backup.bin").GetDeviceInfoForm())
        ' With a missing backup file the window still opens, unrestored, with the device empty and
        ' no restore file name recorded.
        Dim objWindow As FDeviceView = myBed.OpenWindow("--host", "mfp1", "--restore", "missing.bin")

        CollectionAssert.IsEmpty(names(myBed.DeviceData("mfp1").Address.AbbrCollection))
        CollectionAssert.IsEmpty(names(objWindow.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.AreEqual("", objWindow.TargetDeviceManagementInfo.SuperRestoreInfo.FileName)
    End Sub
#End Region

End Class
