Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth

    ''' <summary>Definition tree of the authentication settings (DataObjectV23 UserAuth.CAuthSetting).</summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' The three modes are nested classes created at construction. Their leaves are named by
        ''' the AUTH_SETTING ids, for example AuthMode.ServerSetting.NtlmDomain as
        ''' AuthMode_ServerSetting_NtlmDomain.
        ''' </summary>
        Public AuthMode As New CAuthMode
        Public TrackMode As New CTrackMode
        Public CommonMode As New CCommonMode

        Public Class CAuthMode
            Public AuthType As New CDefineItem
            Public AssignedAuthUser As New CDefineItem
            Public ListOn As New CDefineItem
            Public PublicUser As New CDefineItem
            Public ServerSetting As New CServerSetting
        End Class

        Public Class CServerSetting
            Public NtlmDomain As New CDefineItem
        End Class

        Public Class CTrackMode
            Public TrackType As New CDefineItem
        End Class

        Public Class CCommonMode
            Public NoAuthPrintOn As New CDefineItem
        End Class
    End Class

End Namespace
