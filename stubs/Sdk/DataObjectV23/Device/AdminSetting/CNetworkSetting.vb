' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.CNetworkSetting): the device's
' network settings, section by section (the sections are in Network/).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting

    ''' <summary>The network settings. The lists in the sections are empty in a new object.</summary>
    Public Class CNetworkSetting
        Inherits CDataObject(Of CNetworkSetting)

        Public TcpipGeneral As New Network.CTcpipGeneral
        Public TcpSocket As New Network.CTcpSocket
        Public WindowsNetwork As New Network.CWindowsNetwork
        Public FtpClient As New Network.CFtpClient
        Public Snmp As New Network.CSnmp
        Public AppleTalk As New Network.CAppleTalk
        Public Bonjour As New Network.CBonjour
        Public MailSend As New Network.CMailSend
        Public MailReceive As New Network.CMailReceive
        Public Ntp As New Network.CNtp
        Public RawPort As New Network.CRawPort
        Public IPFiltering As New Network.CIPFiltering
        Public Ldap As New Network.CLdap
        Public NetWare As New Network.CNetWare
        Public Ipp As New Network.CIpp

    End Class

End Namespace
