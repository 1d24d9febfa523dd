' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Network.CTcpipGeneral and
' Network.CTcpSocket, with their parts in Network.Parameter): TCP/IP, DNS and the TCP socket.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

    ''' <summary>TCP/IP: on or off, the address and DNS.</summary>
    Public Class CTcpipGeneral
        Inherits CDataObject(Of CTcpipGeneral)

        Public Enable As String = Boolean.TrueString
        Public Address As New CTcpipAddress
        Public Dns As New CDns

    End Class

    ''' <summary>
    ''' The device's TCP socket: on or off, its port, SSL/TLS (UserSslTsl) with its port, and ASCII
    ''' mode with its port.
    ''' </summary>
    Public Class CTcpSocket
        Inherits CDataObject(Of CTcpSocket)

        Public Enable As String = Boolean.TrueString
        Public PortNo As String = "59158"
        Public UserSslTsl As String = Boolean.FalseString
        Public SslPortNo As String = "59159"
        Public AsciiMode As String = Boolean.FalseString
        Public AsciiModePortNo As String = "59160"

        Public ReadOnly Property IsEnable() As Boolean
            Get
                Return CFlag.IsTrue(Enable)
            End Get
        End Property

        Public ReadOnly Property IsUserSslTsl() As Boolean
            Get
                Return CFlag.IsTrue(UserSslTsl)
            End Get
        End Property

        Public ReadOnly Property IsAsciiMode() As Boolean
            Get
                Return CFlag.IsTrue(AsciiMode)
            End Get
        End Property

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

    ''' <summary>
    ''' The device's address: how it is set (IpDefinitionMethod "Auto" or "Manual"), the automatic
    ''' methods (DHCP, BOOTP...) and the fixed address.
    ''' </summary>
    Public Class CTcpipAddress
        Inherits CDataObject(Of CTcpipAddress)

        Public IpDefinitionMethod As String = "Auto"
        Public AutoConfigList As New CAutoConfigCollection
        Public IpAddress As String = "0.0.0.0"
        Public Subnetmask As String = "0.0.0.0"
        Public Gateway As String = "0.0.0.0"

    End Class

    ''' <summary>One automatic address method (Name "DHCP", "BOOTP", "ARP/PING", "AUTOIP").</summary>
    Public Class CAutoConfig
        Inherits CDataObject(Of CAutoConfig)

        Public Index As String = ""
        Public Name As String = ""
        Public Enable As String = Boolean.TrueString

    End Class

    Public Class CAutoConfigCollection
        Inherits CDataCollection(Of CAutoConfig, CAutoConfigCollection)
    End Class

    ''' <summary>DNS: host and domain names, what is obtained automatically, search domains, servers.</summary>
    Public Class CDns
        Inherits CDataObject(Of CDns)

        Public HostName As String = ""
        Public DomainName As String = ""
        Public DnsDomainAutoObtain As String = Boolean.TrueString
        Public DnsServerAutoObtain As String = Boolean.TrueString
        Public DynamicDnsSetting As String = Boolean.FalseString
        Public DnsSearchDomainList As New CDnsSearchDomainCollection
        Public DNSServerList As New CDnsServerCollection

    End Class

    ''' <summary>One DNS search domain.</summary>
    Public Class CDnsSearchDomain
        Inherits CDataObject(Of CDnsSearchDomain)

        Public DomainName As String = ""

    End Class

    Public Class CDnsSearchDomainCollection
        Inherits CDataCollection(Of CDnsSearchDomain, CDnsSearchDomainCollection)
    End Class

    ''' <summary>One DNS server ("Primary", "Secondary"...).</summary>
    Public Class CDnsServer
        Inherits CDataObject(Of CDnsServer)

        Public Priority As String = ""
        Public IpAddress As String = "0.0.0.0"

    End Class

    Public Class CDnsServerCollection
        Inherits CDataCollection(Of CDnsServer, CDnsServerCollection)
    End Class

End Namespace
