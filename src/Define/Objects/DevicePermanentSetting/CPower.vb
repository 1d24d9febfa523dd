Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DevicePermanentSetting

    ''' <summary>Definition tree of the power settings (AdminSetting.Permanent.CPower), read by Define.Valid.DevicePermanentSetting.Power.</summary>
    Public Class CPower
        ''' <summary>
        ''' LowPower and SleepMode are groups, while SavePowerKey is a plain item. SleepMode's
        ''' Enable and Value are separate items, so each keeps its own constraints.
        ''' </summary>
        Public LowPower As New CLowPower
        Public SleepMode As New CSleepMode
        Public SavePowerKey As New CDefineItem

        Public Class CLowPower
            Public Value As New CDefineItem
        End Class

        Public Class CSleepMode
            Public Enable As New CDefineItem
            Public Value As New CDefineItem
        End Class
    End Class

End Namespace
