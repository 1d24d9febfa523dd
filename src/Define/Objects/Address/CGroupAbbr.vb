Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Address

    ''' <summary>Definition tree of a group (DataObjectV23 Address.CGroupAbbr).</summary>
    Public Class CGroupAbbr
        Public GroupAbbrNo As New CDefineItem
        Public Name As New CDefineItem
        Public SendGroup As New CDefineItem
        Public AbbrNoList As New Parameter.GroupAbbr.CAbbrNoList
    End Class

End Namespace

Namespace Define.Objects.Address.Parameter.GroupAbbr

    ''' <summary>The member list: how many entries (ArraySize) and each member number.</summary>
    Public Class CAbbrNoList
        Public ArraySize As New CDefineItem
        Public AbbrNo As New CDefineItem
    End Class

End Namespace
