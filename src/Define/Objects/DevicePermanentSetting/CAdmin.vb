Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DevicePermanentSetting

    ''' <summary>Definition tree of the administrator details (AdminSetting.Permanent.CAdmin), read by Define.Valid.DevicePermanentSetting.Admin.</summary>
    Public Class CAdmin
        Public Name As New CDefineItem
        Public InternalTelephone As New CDefineItem
        Public Address As New CDefineItem
    End Class

End Namespace
