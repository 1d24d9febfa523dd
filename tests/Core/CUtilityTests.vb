Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin

''' <summary>Counting, paste filters and the clean-ups made before a write, through the Utility classes.</summary>
<TestFixture()> _
Public Class CUtilityTests

    ''' <summary>
    ''' Runs before every test and loads CTestData's validation definitions.
    ''' </summary>
    <SetUp()> _
    Public Sub LoadDefinitions()
        CTestData.InitValidater()
    End Sub

    ''' <summary>
    ''' DataCount counts entries and empty slots. Two named entries count as entries whether
    ''' unchanged or marked UpdateData, and a blank CAbbr counts as one empty slot.
    ''' </summary>
    <Test()> _
    Public Sub SpeedDialCount_EntriesEditedOrNotAgainstEmptySlots()
        Dim objAbbrs As New CAbbrCollection
        objAbbrs.Add(CTestData.NewAbbr(1, "A", "a@example.com"))
        objAbbrs.Add(CTestData.NewAbbr(2, "B", "b@example.com"))
        objAbbrs(1).EditFlag = CEnumDefine.EEditFlag.UpdateData
        objAbbrs.Add(New CAbbr)
        Dim intEntry, intEmpty, intError As Integer
        ' The counts come back through the ByRef arguments.
        Utility.CAbbr.DataCount(objAbbrs, intEntry, intEmpty, intError)
        Assert.AreEqual(2, intEntry)
        Assert.AreEqual(1, intEmpty)
    End Sub

    ''' <summary>
    ''' Of MaxEntry's 10, one valid account and one marked OnError leave 10 - 1 - 1 = 8 empty. The
    ''' account in error counts as an error, not an entry.
    ''' </summary>
    <Test()> _
    Public Sub TrackCount_EntriesErrorsAndFreeSlotsOfTheMaximum()
        Dim objAuth As New CAuthentication
        objAuth.AuthCapability.MaxEntry = "10"
        objAuth.AuthSetting.TrackMode.TrackType = "Password"
        objAuth.TrackCollection.Add(CTestData.NewTrack("A", ""))
        objAuth.TrackCollection.Add(CTestData.NewTrack("B", ""))
        objAuth.TrackCollection(1).EditFlag = CEnumDefine.EEditFlag.OnError
        Dim intMax, intEntry, intEmpty, intError As Integer
        ' The maximum is read from AuthCapability.MaxEntry and returned as 10.
        Utility.CTrack.DataCount(objAuth, intMax, intEntry, intEmpty, intError)
        Assert.AreEqual(10, intMax)
        Assert.AreEqual(1, intEntry)
        Assert.AreEqual(1, intError)
        Assert.AreEqual(8, intEmpty)
    End Sub

    ''' <summary>
    ''' Paste filtering compares the devices' MAC addresses: a Box entry is pasted only when the
    ''' target matches the device it was copied from.
    ''' </summary>
    <Test()> _
    Public Sub SpeedDialPaste_BoxEntriesOnlyOntoTheirOwnDevice()
        Dim objDevice As New CDevice
        objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Print = "True"
        Dim objMine As New CDeviceManagementInfo With {.MacAddress = "00:11"}
        Dim objParameterInfo As New GUI.CParameterInfo(objMine, "test", CTestData.DataFolder, "", objDevice)
        Dim objClip As New CAbbrCollection
        objClip.Add(CTestData.NewAbbr(1, "Mail", "m@example.com"))
        objClip.Add(CTestData.NewAbbr(2, "Box", ""))
        ' Only the second entry is in Box mode.
        objClip(1).SendConfiguration.AddressInfo.SendMode = "Box"

        Dim objOther As New CDeviceManagementInfo With {.MacAddress = "00:22"}
        ' 00:22 differs from the source's 00:11, so the Box entry is dropped and only "Mail"
        ' remains.
        Dim objPasted As CAbbrCollection = Utility.CAbbr.GetPasteEnableData(objOther, objClip, objDevice, objMine, objParameterInfo)
        Assert.AreEqual(1, objPasted.Count)
        Assert.AreEqual("Mail", objPasted(0).Name)
        ' Pasting onto the source device itself keeps both entries.
        Assert.AreEqual(2, Utility.CAbbr.GetPasteEnableData(objMine, objClip, objDevice, objMine, objParameterInfo).Count)
    End Sub

    ''' <summary>
    ''' The target already holds "Sales", so only "Support" is pasted, and its limit of 50 comes out
    ''' as "0".
    ''' </summary>
    <Test()> _
    Public Sub TrackPaste_DropsNamesTheTargetHasAndZeroesLimitsOff()
        Dim objDevice As New CDevice
        objDevice.DeviceData.Authentication.TrackCollection.Add(CTestData.NewTrack("Sales", ""))
        Dim objClip As New CTrackInfoCollection
        objClip.Add(CTestData.NewTrack("Sales", ""))
        objClip.Add(CTestData.NewTrack("Support", ""))
        objClip(1).TrackSetting.TotalPrint.Limit = "50"
        Dim objPasted As CTrackInfoCollection = Utility.CTrack.GetPasteEnableData(New CDeviceManagementInfo, objClip, objDevice, New CDeviceManagementInfo)
        Assert.AreEqual(1, objPasted.Count)
        Assert.AreEqual("Support", objPasted(0).TrackSetting.TrackName)
        Assert.AreEqual("0", objPasted(0).TrackSetting.TotalPrint.Limit)
    End Sub

    ''' <summary>
    ''' Host names of SMB addresses and the device's Windows network names are made upper case.
    ''' </summary>
    <Test()> _
    Public Sub SmbNamesAreUpperCasedBeforeAWrite()
        Dim objAbbr As CAbbr = CTestData.NewAbbr(1, "Share", "")
        objAbbr.SendConfiguration.AddressInfo.SmbMode.Host = "fileserver"
        Utility.CAddressSetting.UpdateSmbData(objAbbr.SendConfiguration.AddressInfo)
        Assert.AreEqual("FILESERVER", objAbbr.SendConfiguration.AddressInfo.SmbMode.Host)

        Dim objNetwork As New AdminSetting.Network.CWindowsNetwork
        objNetwork.WorkGroup = "office"
        objNetwork.Host = "mfp1"
        Utility.CAdmin.UpdateSmbData(objNetwork)
        Assert.AreEqual("OFFICE", objNetwork.WorkGroup)
        Assert.AreEqual("MFP1", objNetwork.Host)
    End Sub

    ''' <summary>
    ''' SettingDefaultCollection replaces the non-numeric limit "abc" with "0" and fills the weekly
    ''' timer list to seven entries.
    ''' </summary>
    <Test()> _
    Public Sub DefaultsFillLimitsAndTheWeek()
        Dim objData As New CDeviceData
        objData.Authentication.TrackCollection.Add(CTestData.NewTrack("A", ""))
        objData.Authentication.TrackCollection(0).TrackSetting.TotalPrint.Limit = "abc"
        Utility.CCommon.SettingDefaultCollection(objData)
        Assert.AreEqual("0", objData.Authentication.TrackCollection(0).TrackSetting.TotalPrint.Limit)
        Assert.AreEqual(7, objData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.WeeklyTimerSettingList.Count)
    End Sub

End Class
