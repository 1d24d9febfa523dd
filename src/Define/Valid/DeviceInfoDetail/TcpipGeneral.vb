' Checks the general TCP/IP network setting against its definition object, covering the address
' block, the DNS block and their three lists. Each field goes through the inherited chkDefineItem,
' and each mismatch is recorded with setErrorItem under a TCPIP_GENERAL constant, so every failure
' is gathered instead of the check stopping at the first one. For list entries, the element index
' is placed in Validater.ErrorArrayPoint just before the error is recorded. The shared
' Validater.ErrorLists is cleared at the start, and its count decides the Boolean result.
Namespace Define.Valid.DeviceInfoDetail
Public Class TcpipGeneral
    Inherits Valid.Check.CommonCheck

    Public Shared Function Valids(ByVal objCheckObject As DataObjectV23.Device.AdminSetting.Network.CTcpipGeneral, _
                                    ByVal objDefObject As Objects.DeviceInfoDetail.CTcpipGeneral) As Boolean

        ' This must come first because the list is shared, and stale entries from another check
        ' would make this one fail.
        Validater.ErrorLists.Clear()

        With objCheckObject

            '/* Enable */
            If Not chkDefineItem(.Enable, objDefObject.Enable) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Enable)

            '/* IpDefinitionMethod */
            With .Address
                If Not chkDefineItem(.IpDefinitionMethod, objDefObject.Address.IpDefinitionMethod) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_IpDefinitionMethod)

                '/* AutoConfigList */
                If .AutoConfigList Is Nothing Then
                    ' A missing list counts as size zero, so the definition's ArraySize is
                    ' compared with the text "0" and no element checks follow.
                    If Not chkDefineItem("0", objDefObject.Address.AutoConfigList.ArraySize) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_AutoConfigList_ArraySize)
                Else
                    Dim nSize As Integer = .AutoConfigList.Count
                    ' The count is compared as text, so three entries give "3". The elements are
                    ' walked only when the size passes, which means a size mismatch gives one
                    ' error and no per-element errors.
                    If Not chkDefineItem(nSize.ToString, objDefObject.Address.AutoConfigList.ArraySize) Then
                        setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_AutoConfigList_ArraySize)
                    Else
                        For i As Integer = 0 To .AutoConfigList.Count - 1
                            With .AutoConfigList(i)
                                ' Every element is compared with the same single AutoConfig
                                ' definition, not with a separate definition for each index.
                                If Not chkDefineItem(.Index, objDefObject.Address.AutoConfigList.AutoConfig.Index) Then
                                    ' This holds the failing element's position at the moment the
                                    ' error is recorded. It is not reset after the loop, so it
                                    ' keeps the last value written.
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_AutoConfigList_AutoConfig_Index)
                                End If
                                If Not chkDefineItem(.Enable, objDefObject.Address.AutoConfigList.AutoConfig.Enable) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_AutoConfigList_AutoConfig_Enable)
                                End If
                            End With
                        Next
                    End If
                End If

                ' These address fields are checked whatever IpDefinitionMethod or Enable holds,
                ' because nothing in this method makes them conditional.
                If Not chkDefineItem(.IpAddress, objDefObject.Address.IpAddress) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_IpAddress)
                If Not chkDefineItem(.Subnetmask, objDefObject.Address.Subnetmask) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_Subnetmask)
                If Not chkDefineItem(.Gateway, objDefObject.Address.Gateway) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Address_Gateway)
            End With

            '/* Dns */
            With .Dns
                If Not chkDefineItem(.HostName, objDefObject.Dns.HostName) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_HostName)
                If Not chkDefineItem(.DomainName, objDefObject.Dns.DomainName) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_DomainName)
                If Not chkDefineItem(.DnsDomainAutoObtain, objDefObject.Dns.DnsDomainAutoObtain) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_DnsDomainAutoObtain)
                If Not chkDefineItem(.DnsServerAutoObtain, objDefObject.Dns.DnsServerAutoObtain) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_DnsServerAutoObtain)
                If Not chkDefineItem(.DynamicDnsSetting, objDefObject.Dns.DynamicDnsSetting) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_DynamicDnsSetting)

                '/* DnsSearchDomainList */
                If .DnsSearchDomainList Is Nothing Then
                    ' This list uses the same size-then-elements scheme as AutoConfigList, so a
                    ' missing search-domain list is treated as zero entries.
                    If Not chkDefineItem("0", objDefObject.Dns.DnsSearchDomainList.ArraySize) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_DnsSearchDomainList_ArraySize)
                Else
                    Dim nSize As Integer = .DnsSearchDomainList.Count
                    If Not chkDefineItem(nSize.ToString, objDefObject.Dns.DnsSearchDomainList.ArraySize) Then
                        setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_DnsSearchDomainList_ArraySize)
                    Else
                        For i As Integer = 0 To .DnsSearchDomainList.Count - 1
                            With .DnsSearchDomainList(i)
                                ' Each search domain is checked only for DomainName, against one
                                ' shared DnsSearchDomain definition.
                                If Not chkDefineItem(.DomainName, objDefObject.Dns.DnsSearchDomainList.DnsSearchDomain.DomainName) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_DnsSearchDomainList_DnsSearchDomain_DomainName)
                                End If
                            End With
                        Next
                    End If
                End If

                '/* DnsServerList */
                If .DNSServerList Is Nothing Then
                    ' The data side is DNSServerList but the definition side is ServerList, and
                    ' here both name the DNS server list.
                    If Not chkDefineItem("0", objDefObject.Dns.ServerList.ArraySize) Then setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_ServerList_ArraySize)
                Else
                    Dim nSize As Integer = .DNSServerList.Count
                    If Not chkDefineItem(nSize.ToString, objDefObject.Dns.ServerList.ArraySize) Then
                        setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_ServerList_ArraySize)
                    Else
                        For i As Integer = 0 To .DNSServerList.Count - 1
                            With .DNSServerList(i)
                                ' Priority and IpAddress are checked independently, so one server
                                ' can add two errors, each with the same index i.
                                If Not chkDefineItem(.Priority, objDefObject.Dns.ServerList.Server.Priority) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_ServerList_Server_Priority)
                                End If
                                If Not chkDefineItem(.IpAddress, objDefObject.Dns.ServerList.Server.IpAddress) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(Constant.Fixed.TCPIP_GENERAL.Dns_ServerList_Server_IpAddress)
                                End If
                            End With
                        Next
                    End If
                End If
            End With

        End With

        ' Any recorded item, from any block or list element, makes the whole check return False.
        If Validater.ErrorLists.Count > 0 Then Return False

        Return True
    End Function

End Class
End Namespace
