Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth

    ''' <summary>Definition tree of one account's settings (DataObjectV23 UserAuth.Parameter.CTrackSetting).</summary>
    Public Class CTrackSetting
        Public TrackName As New CDefineItem
        Public TrackPassword As New CDefineItem
        ''' <summary>
        ''' TotalPrint, ColorPrint and BwPrint each get their own CPrintLimit instance, so each
        ''' limit's CDefineItem can carry different constraints from the definitions file.
        ''' </summary>
        Public TotalPrint As New CPrintLimit
        Public ColorPrint As New CPrintLimit
        Public BwPrint As New CPrintLimit
    End Class

End Namespace
