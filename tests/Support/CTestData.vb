Imports System.IO
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define

''' <summary>Entries and devices made for the tests, and the validation definitions loaded as the plug-in loads them.</summary>
Public Module CTestData

    ''' <summary>The data folder the build fills (validation definitions, forbidden combinations).</summary>
    Public ReadOnly Property DataFolder() As String
        Get
            ' Resolved against the test assembly's folder, not a test bed, so every bed copies its
            ' starting files from this one shared folder into its own Data folder.
            Return Path.Combine(TestContext.CurrentContext.TestDirectory, "Data")
        End Get
    End Property

    ''' <summary>Loads the definitions from the data folder, as GetDeviceInfoForm does.</summary>
    Public Sub InitValidater(Optional ByVal strMarketArea As String = "Japan")
        ' Reads the definitions straight from the shared data folder, so tests can validate
        ' entries without building a test bed; pass another market area to load that area's
        ' definitions.
        Validater.Init(DataFolder, strMarketArea, False, "mfp")
    End Sub

    Public Function NewAbbr(ByVal intNo As Integer, ByVal strName As String, ByVal strMail As String) As CAbbr
        Dim objAbbr As New CAbbr
        ' "D3" pads the number to at least three digits: 7 gives "007", while 1234 stays "1234".
        objAbbr.AbbrNo = intNo.ToString("D3")
        objAbbr.Name = strName
        ' NewTrack and NewUser set the same NoEditData flag on their entries.
        objAbbr.EditFlag = CEnumDefine.EEditFlag.NoEditData
        objAbbr.SendConfiguration.AddressInfo.SendMode = "Email"
        objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = strMail
        Return objAbbr
    End Function

    Public Function NewTrack(ByVal strName As String, ByVal strPassword As String) As CTrackInfo
        Dim objTrack As New CTrackInfo
        objTrack.EditFlag = CEnumDefine.EEditFlag.NoEditData
        objTrack.TrackSetting.TrackName = strName
        ' Name and password are stored as given; an empty or Nothing value is not checked here.
        objTrack.TrackSetting.TrackPassword = strPassword
        Return objTrack
    End Function

    Public Function NewUser(ByVal strName As String, ByVal strPassword As String) As CUserInfo
        Dim objUser As New CUserInfo
        objUser.EditFlag = CEnumDefine.EEditFlag.NoEditData
        objUser.AuthUserSetting.UserName = strName
        ' As with tracks, the password is stored as given, with no check.
        objUser.AuthUserSetting.Password = strPassword
        Return objUser
    End Function

End Module
