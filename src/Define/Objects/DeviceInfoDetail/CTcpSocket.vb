Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail

    ''' <summary>Definition tree of the TCP socket settings (AdminSetting.Network.CTcpSocket), read by Define.Valid.DeviceInfoDetail.TcpSocket.</summary>
    Public Class CTcpSocket
        Public Enable As New CDefineItem
        Public PortNo As New CDefineItem
        Public UserSslTsl As New CDefineItem
        Public SslPortNo As New CDefineItem
        Public AsciiMode As New CDefineItem
        Public AsciiModePortNo As New CDefineItem
    End Class

End Namespace
