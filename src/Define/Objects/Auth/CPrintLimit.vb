Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth

    ''' <summary>A page limit (TotalPrint, ColorPrint, BwPrint).</summary>
    Public Class CPrintLimit
        Public Limit As New CDefineItem
    End Class

End Namespace
