Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth

    ''' <summary>Definition tree of one user's settings (DataObjectV23 UserAuth.Parameter.CAuthUserSetting).</summary>
    Public Class CAuthUserSetting
        Public UserName As New CDefineItem
        Public Password As New CDefineItem
        Public Address As New CDefineItem
        Public TrackName As New CDefineItem
        ''' <summary>
        ''' TotalPrint, ColorPrint and BwPrint are three separate instances of one CPrintLimit type,
        ''' so a change to that type affects all three limits.
        ''' </summary>
        Public TotalPrint As New CPrintLimit
        Public ColorPrint As New CPrintLimit
        Public BwPrint As New CPrintLimit
    End Class

End Namespace
