Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail

    ''' <summary>Definition tree of the general TCP/IP settings (AdminSetting.Network.CTcpipGeneral), read by Define.Valid.DeviceInfoDetail.TcpipGeneral.</summary>
    Public Class CTcpipGeneral
        Public Enable As New CDefineItem
        ''' <summary>
        ''' Every field is created with New, so a path such as
        ''' Address.AutoConfigList.AutoConfig.Enable never meets Nothing. An item the definitions
        ''' file leaves out keeps the CDefineItem defaults and imposes no constraint.
        ''' </summary>
        Public Address As New CAddress
        Public Dns As New CDns

        Public Class CAddress
            Public IpDefinitionMethod As New CDefineItem
            Public AutoConfigList As New CAutoConfigList
            Public IpAddress As New CDefineItem
            Public Subnetmask As New CDefineItem
            Public Gateway As New CDefineItem

            Public Class CAutoConfigList
                ''' <summary>
                ''' ArraySize constrains the entry count through its Max. AutoConfig below is a
                ''' single CAutoConfig, so it is one set of constraints rather than one per entry.
                ''' </summary>
                Public ArraySize As New CDefineItem
                Public AutoConfig As New CAutoConfig

                Public Class CAutoConfig
                    Public Index As New CDefineItem
                    Public Enable As New CDefineItem
                End Class
            End Class
        End Class

        Public Class CDns
            Public HostName As New CDefineItem
            Public DomainName As New CDefineItem
            Public DnsDomainAutoObtain As New CDefineItem
            Public DnsServerAutoObtain As New CDefineItem
            Public DynamicDnsSetting As New CDefineItem
            Public DnsSearchDomainList As New CDnsSearchDomainList
            ''' <summary>
            ''' CDns.CServerList and its CServer are types nested in CDns. The same names in other
            ''' definition classes, such as CWindowsNetwork.CWins, are distinct types with different
            ''' members; this CServer has Priority and IpAddress but no Index.
            ''' </summary>
            Public ServerList As New CServerList

            Public Class CDnsSearchDomainList
                Public ArraySize As New CDefineItem
                Public DnsSearchDomain As New CDnsSearchDomain

                Public Class CDnsSearchDomain
                    Public DomainName As New CDefineItem
                End Class
            End Class

            Public Class CServerList
                Public ArraySize As New CDefineItem
                Public Server As New CServer

                Public Class CServer
                    Public Priority As New CDefineItem
                    Public IpAddress As New CDefineItem
                End Class
            End Class
        End Class
    End Class

End Namespace
