Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DevicePermanentSetting

    ''' <summary>Definition tree of the date and time settings (AdminSetting.Permanent.CDateTimeSetting), read by Define.Valid.DevicePermanentSetting.DateTime.</summary>
    Public Class CDateTime
        Public Time As New CTime
        Public SummerTime As New CSummerTime

        Public Class CTime
            Public Year As New CDefineItem
            Public Month As New CDefineItem
            Public Day As New CDefineItem
            Public Hour As New CDefineItem
            Public Minute As New CDefineItem
            ''' <summary>
            ''' TimeZone2 is its own group with a GmtDirection item and its own Hour and Minute.
            ''' These are different CDefineItem instances from the clock time's Hour and Minute, so
            ''' each can have its own range.
            ''' </summary>
            Public TimeZone2 As New CTimeZone2

            Public Class CTimeZone2
                Public GmtDirection As New CDefineItem
                Public Hour As New CDefineItem
                Public Minute As New CDefineItem
            End Class
        End Class

        Public Class CSummerTime
            ''' <summary>
            ''' Enable and Value are separate items, so each keeps its own constraints.
            ''' </summary>
            Public Enable As New CDefineItem
            Public Value As New CDefineItem
        End Class
    End Class

End Namespace
