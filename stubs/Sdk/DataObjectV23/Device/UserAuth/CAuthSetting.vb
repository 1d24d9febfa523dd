' Stand-in for the host SDK's DataObjectV23 (Device.UserAuth.CAuthSetting and its parts).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

    ''' <summary>
    ''' The authentication settings: user authentication (AuthMode), account tracking (TrackMode)
    ''' and the common settings.
    ''' </summary>
    Public Class CAuthSetting
        Inherits CDataObject(Of CAuthSetting)

        ''' <summary>The combination of user authentication and account tracking, in short.</summary>
        Public Enum EAuthModeSimple
            ''' <summary>Neither user authentication nor account tracking.</summary>
            None
            ''' <summary>Account tracking by account name and password, no user authentication.</summary>
            PasswordAllTrackId
            ''' <summary>Account tracking by password only, no user authentication.</summary>
            PasswordTrackId
            ''' <summary>User authentication, no account tracking.</summary>
            UserAuth
            ''' <summary>User authentication with account tracking.</summary>
            UserAuthAndTrack
            ''' <summary>Authentication by an external application.</summary>
            External
        End Enum

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NoEditData
        Public AuthMode As New CAuthMode
        Public TrackMode As New CTrackMode
        Public CommonMode As New CCommonMode

        ''' <summary>
        ''' Worked out from AuthMode.AuthType ("None", "Device", "Server", "External") and
        ''' TrackMode.TrackType ("None", "Password", any other account type).
        ''' </summary>
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                If AuthMode.AuthType = "External" Then Return EAuthModeSimple.External
                If AuthMode.AuthType = "None" Then
                    If TrackMode.TrackType = "None" Then Return EAuthModeSimple.None
                    If TrackMode.TrackType = "Password" Then Return EAuthModeSimple.PasswordTrackId
                    Return EAuthModeSimple.PasswordAllTrackId
                End If
                If TrackMode.TrackType = "None" Then Return EAuthModeSimple.UserAuth
                Return EAuthModeSimple.UserAuthAndTrack
            End Get
        End Property

        ''' <summary>True when users are authenticated and accounts are tracked with them.</summary>
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                Return SimpleAuthenticateMode = EAuthModeSimple.UserAuthAndTrack
            End Get
        End Property

        ''' <summary>True when the settings are new, changed or to delete.</summary>
        Public Function IsEdited() As Boolean
            Return CDeep.IsEditedFlag(EditFlag.ToString())
        End Function

        ''' <summary>True when the settings are marked in error.</summary>
        Public Function IsError() As Boolean
            Return CDeep.IsErrorFlag(EditFlag.ToString())
        End Function

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

    ''' <summary>User authentication settings.</summary>
    Public Class CAuthMode
        Inherits CDataObject(Of CAuthMode)

        ''' <summary>"None", "Device", "Server" or "External".</summary>
        Public AuthType As String = "None"
        ''' <summary>Entries given to users out of the device's MaxEntry, as a number in text.</summary>
        Public AssignedAuthUser As String = "0"
        ''' <summary>The user list is shown on the device's panel.</summary>
        Public IsListOn As Boolean = False
        ''' <summary>A public (guest) user may log in.</summary>
        Public IsPublicUser As Boolean = False
        Public ServerSetting As New CServerSetting

        ''' <summary>True when users are checked by an authentication server.</summary>
        Public Function IsAuthTypeServer() As Boolean
            Return AuthType = "Server"
        End Function

    End Class

    ''' <summary>The authentication server settings.</summary>
    Public Class CServerSetting
        Inherits CDataObject(Of CServerSetting)

        ''' <summary>"ActiveDirectory", "Ntlm", "Ntlmv2" or "Nds".</summary>
        Public ServerType As String = ""
        Public NtlmDomain As String = ""
        ''' <summary>Index of the default entry of ActiveDirectoryDomainInfoList.</summary>
        Public DefaultActiveDirectoryDomain As String = ""
        Public ActiveDirectoryDomainInfoList As New CActiveDirectoryDomainInfoList

    End Class

    ''' <summary>One Active Directory domain entry.</summary>
    Public Class CActiveDirectoryDomainInfo
        Inherits CDataObject(Of CActiveDirectoryDomainInfo)

        Public Index As String = ""

    End Class

    Public Class CActiveDirectoryDomainInfoList
        Inherits CDataCollection(Of CActiveDirectoryDomainInfo, CActiveDirectoryDomainInfoList)
    End Class

    ''' <summary>Account tracking settings.</summary>
    Public Class CTrackMode
        Inherits CDataObject(Of CTrackMode)

        ''' <summary>"None", "Password" (accounts known by password) or another account type.</summary>
        Public TrackType As String = "None"

    End Class

    ''' <summary>Settings common to authentication and tracking.</summary>
    Public Class CCommonMode
        Inherits CDataObject(Of CCommonMode)

        ''' <summary>Print jobs without authentication are accepted.</summary>
        Public IsNoAuthPrintOn As Boolean = False
        ''' <summary>What a job does when a limit is reached: "Passing" or "NoPassing".</summary>
        Public LimitAction As String = ""

    End Class

End Namespace
