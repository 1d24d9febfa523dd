Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant

''' <summary>The rules the editors rest on: each Utility validator through the definitions in the data folder.</summary>
<TestFixture()> _
Public Class CValidatorTests

    ''' <summary>
    ''' Runs before every test, so each validator call below works against the definitions
    ''' CTestData.InitValidater loads from the data folder.
    ''' </summary>
    <SetUp()> _
    Public Sub LoadDefinitions()
        CTestData.InitValidater()
    End Sub

    <Test()> _
    Public Sub SpeedDial_LimitsTheNamesLength()
        ' Each validator fills strError with the key of the rule that failed, and the tests assert
        ' it after a failed call. After a passing call it only serves as the assert message.
        Dim strError As String = ""
        Dim objAbbr As CAbbr = CTestData.NewAbbr(1, "Sales", "sales@example.com")
        ' A valid speed dial must pass first, so the failure that follows can only come from the
        ' one field changed afterwards.
        Assert.IsTrue(Utility.CAbbr.Validator(objAbbr, strError, ""), strError)

        ' 200 characters is longer than a speed-dial name may be, so the length rule fails and the
        ' validator reports the key ValidateError_MaxLength.
        objAbbr.Name = New String("x"c, 200)
        Assert.IsFalse(Utility.CAbbr.Validator(objAbbr, strError, ""))
        Assert.AreEqual("ValidateError_MaxLength", strError)
    End Sub

    <Test()> _
    Public Sub SpeedDial_FtpPortMustBeAPortNumber()
        Dim strError As String = ""
        Dim objAbbr As CAbbr = CTestData.NewAbbr(2, "Files", "")
        With objAbbr.SendConfiguration.AddressInfo
            ' With the send mode set to Ftp, the FTP server fields are the ones checked. The
            ' address is filled in so that only the port can be at fault.
            .SendMode = "Ftp"
            .FtpServerMode.Address = "ftp.example.com"
            ' 70000 is above 65535, the highest TCP port number, so the port check must refuse it.
            ' The test asks only for some error text, not a particular key.
            .FtpServerMode.PortNo = "70000"
        End With
        Assert.IsFalse(Utility.CAbbr.Validator(objAbbr, strError, ""))
        Assert.AreNotEqual("", strError)
    End Sub

    <Test()> _
    Public Sub User_NeedsAName()
        Dim strError As String = ""
        Dim objSecurity As New CSecurity
        Dim objUsers As New CUserInfoCollection
        ' The nameless user is the second entry of the collection the validator receives, next to
        ' a named one, and objUsers(1) picks it out for the check.
        objUsers.Add(CTestData.NewUser("alice", "abcd1234"))
        objUsers.Add(CTestData.NewUser("", "abcd1234"))
        Dim objUser As CUserInfo = objUsers(1)
        Assert.IsFalse(Utility.CUser.Validator(objUser, objSecurity, New CAuthSetting, 1, objUsers, New CTrackInfoCollection, False, strError))
        ' An empty user name is reported with the required-field key, spelled
        ' ValidateError_Neccesary as the definitions have it.
        Assert.AreEqual("ValidateError_Neccesary", strError)
    End Sub

    <Test()> _
    Public Sub AuthSetting_HighSecurityBansPublicUserAndList()
        Dim strError As String = ""
        Dim strMessages As String() = Nothing
        Dim objItems As Fixed.AUTH_SETTING() = Nothing
        Dim objSecurity As New CSecurity
        ' Baseline: a High security level with device authentication, and neither the public user
        ' nor the user list switched on, passes.
        objSecurity.SecurityLevel = "High"
        Dim objAuth As New CAuthSetting
        objAuth.AuthMode.AuthType = "Device"
        Assert.IsTrue(Utility.CAuthSetting.Validator(objAuth, objSecurity, strError, strMessages, objItems), strError)

        ' With both options on, both High-security bans apply. The validator returns every message
        ' in strMessages instead of stopping at the first, with the user-list ban listed before
        ' the public-user ban.
        objAuth.AuthMode.IsPublicUser = True
        objAuth.AuthMode.IsListOn = True
        Assert.IsFalse(Utility.CAuthSetting.Validator(objAuth, objSecurity, strError, strMessages, objItems))
        CollectionAssert.AreEqual(New String() {"Error_SecurityMode_BanUserListOn", "Error_SecurityMode_BanPublicUser"}, strMessages)
    End Sub

    <Test()> _
    Public Sub Title_TooLongIsRefused()
        Dim strError As String = ""
        Dim objScan As New CScan
        Dim objSubject As New CSubjectSetting
        objSubject.SubjectNo = "1"
        objSubject.SubjectTitle = "Monthly report"
        objSubject.IsEntry = True
        ' The slot is numbered, marked as entered and flagged UpdateData, so the content validator
        ' treats it as an edited title it must examine.
        objSubject.EditFlag = CEnumDefine.EEditFlag.UpdateData
        objScan.SubjectSettingList.Add(objSubject)
        Assert.IsTrue(Utility.CSubjectContent.Validator(objScan, strError), strError)

        ' 500 characters exceeds the title length limit, giving the same ValidateError_MaxLength
        ' key that speed-dial names use.
        objSubject.SubjectTitle = New String("t"c, 500)
        Assert.IsFalse(Utility.CSubjectContent.Validator(objScan, strError))
        Assert.AreEqual("ValidateError_MaxLength", strError)

        ' A title being entered in an empty slot is checked too.
        objSubject.IsEntry = False
        ' With IsEntry cleared, the over-long title still fails, so the length rule does not hang
        ' on the entry flag.
        Assert.IsFalse(Utility.CSubjectContent.Validator(objScan, strError))
    End Sub

End Class
