' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Network's other sections: FTP
' client, SNMP, AppleTalk, Bonjour, e-mail send/receive, NTP, RAW port, IP filtering, LDAP,
' NetWare, IPP; their parts and list items in Network.Parameter).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

    ''' <summary>The FTP client: port, time-out (seconds) and proxy.</summary>
    Public Class CFtpClient
        Inherits CDataObject(Of CFtpClient)

        Public PortNo As String = "21"
        Public TimeOut As String = "60"
        Public Proxy As New CFtpProxy

    End Class

    ''' <summary>SNMP: the UDP port, the communities and the SNMPv3 users.</summary>
    Public Class CSnmp
        Inherits CDataObject(Of CSnmp)

        Public UdpPortNo As String = "161"
        Public CommunityList As New CCommunityCollection
        Public UserList As New CSnmpUserCollection

    End Class

    ''' <summary>AppleTalk.</summary>
    Public Class CAppleTalk
        Inherits CDataObject(Of CAppleTalk)

        Public Zone As New CAppleTalkZone

    End Class

    ''' <summary>Bonjour: the name the device announces.</summary>
    Public Class CBonjour
        Inherits CDataObject(Of CBonjour)

        Public BonjourName As String = ""

    End Class

    ''' <summary>E-mail sending (SMTP): server, ports, time-out, size limit, authentication.</summary>
    Public Class CMailSend
        Inherits CDataObject(Of CMailSend)

        Public ServerAddress As String = "0.0.0.0"
        Public PortNo As String = "25"
        Public SslTslPortNo As String = "465"
        Public TimeOut As String = "60"
        Public ServerLimit As New CMailServerLimit
        Public Authentication As New CMailAuthentication

    End Class

    ''' <summary>E-mail receiving (POP): server, ports, time-out.</summary>
    Public Class CMailReceive
        Inherits CDataObject(Of CMailReceive)

        Public ServerAddress As String = "0.0.0.0"
        Public PortNo As String = "110"
        Public SslTslPortNo As String = "995"
        Public TimeOut As String = "30"

    End Class

    ''' <summary>NTP (time server).</summary>
    Public Class CNtp
        Inherits CDataObject(Of CNtp)

        Public PortNo As String = "123"

    End Class

    ''' <summary>RAW printing ports.</summary>
    Public Class CRawPort
        Inherits CDataObject(Of CRawPort)

        Public PortSettingList As New CPortSettingCollection

    End Class

    ''' <summary>IP filtering: the address ranges admitted and those rejected.</summary>
    Public Class CIPFiltering
        Inherits CDataObject(Of CIPFiltering)

        Public Admission As New CFilteringAddress
        Public Rejection As New CFilteringAddress

    End Class

    ''' <summary>LDAP: the directory servers.</summary>
    Public Class CLdap
        Inherits CDataObject(Of CLdap)

        Public ServerList As New CLdapServerCollection

    End Class

    ''' <summary>NetWare: print servers and printers.</summary>
    Public Class CNetWare
        Inherits CDataObject(Of CNetWare)

        Public PServerList As New CPServerCollection
        Public NPrinterList As New CNPrinterCollection

    End Class

    ''' <summary>IPP: the printer URIs and the operations allowed.</summary>
    Public Class CIpp
        Inherits CDataObject(Of CIpp)

        Public PrinterUriList As New CPrinterUriCollection
        Public OperationList As New COperationCollection

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

    ''' <summary>The FTP proxy's port.</summary>
    Public Class CFtpProxy
        Inherits CDataObject(Of CFtpProxy)

        Public PortNo As String = "21"

    End Class

    ''' <summary>One SNMP community (AccessRight "ReadWrite" or "ReadOnly").</summary>
    Public Class CCommunity
        Inherits CDataObject(Of CCommunity)

        Public Index As String = ""
        Public AccessRight As String = ""

    End Class

    Public Class CCommunityCollection
        Inherits CDataCollection(Of CCommunity, CCommunityCollection)
    End Class

    ''' <summary>One SNMPv3 user (AccessType "ReadWrite", "ReadOnly" or "Discovery").</summary>
    Public Class CSnmpUser
        Inherits CDataObject(Of CSnmpUser)

        Public Index As String = ""
        Public AccessType As String = ""

    End Class

    Public Class CSnmpUserCollection
        Inherits CDataCollection(Of CSnmpUser, CSnmpUserCollection)
    End Class

    ''' <summary>The AppleTalk zone the device asks for.</summary>
    Public Class CAppleTalkZone
        Inherits CDataObject(Of CAppleTalkZone)

        Public Desired As String = ""

    End Class

    ''' <summary>The largest mail the server takes (0: no limit).</summary>
    Public Class CMailServerLimit
        Inherits CDataObject(Of CMailServerLimit)

        Public LimitSize As String = "0"

    End Class

    ''' <summary>SMTP authentication: minutes a POP-before-SMTP login stays valid.</summary>
    Public Class CMailAuthentication
        Inherits CDataObject(Of CMailAuthentication)

        Public PopBeforeSmtpSetting As String = "5"

    End Class

    ''' <summary>One RAW port.</summary>
    Public Class CPortSetting
        Inherits CDataObject(Of CPortSetting)

        Public Index As String = ""
        Public PortNo As String = ""

    End Class

    Public Class CPortSettingCollection
        Inherits CDataCollection(Of CPortSetting, CPortSettingCollection)
    End Class

    ''' <summary>The address ranges of one side of IP filtering.</summary>
    Public Class CFilteringAddress
        Inherits CDataObject(Of CFilteringAddress)

        Public AddressRangeList As New CFilteringAddressRangeCollection

    End Class

    ''' <summary>One address range.</summary>
    Public Class CFilteringAddressRange
        Inherits CDataObject(Of CFilteringAddressRange)

        Public Index As String = ""
        Public StartAddress As String = "0.0.0.0"
        Public EndAddress As String = "0.0.0.0"

    End Class

    Public Class CFilteringAddressRangeCollection
        Inherits CDataCollection(Of CFilteringAddressRange, CFilteringAddressRangeCollection)
    End Class

    ''' <summary>One LDAP server: address, ports, most results, time-out (seconds), users to log in as.</summary>
    Public Class CLdapServer
        Inherits CDataObject(Of CLdapServer)

        Public Index As String = ""
        Public ServerAddress As String = "0.0.0.0"
        Public PortNo As String = "389"
        Public SslPortNo As String = "636"
        Public MaxResult As String = "100"
        Public TimeOut As String = "60"
        Public AuthenticationUserList As New CAuthenticationUserCollection

    End Class

    Public Class CLdapServerCollection
        Inherits CDataCollection(Of CLdapServer, CLdapServerCollection)
    End Class

    ''' <summary>One user an LDAP server is logged in as.</summary>
    Public Class CAuthenticationUser
        Inherits CDataObject(Of CAuthenticationUser)

        Public Index As String = ""

    End Class

    Public Class CAuthenticationUserCollection
        Inherits CDataCollection(Of CAuthenticationUser, CAuthenticationUserCollection)
    End Class

    ''' <summary>One NetWare print server.</summary>
    Public Class CPServer
        Inherits CDataObject(Of CPServer)

        Public Index As String = ""

    End Class

    Public Class CPServerCollection
        Inherits CDataCollection(Of CPServer, CPServerCollection)
    End Class

    ''' <summary>One NetWare printer.</summary>
    Public Class CNPrinter
        Inherits CDataObject(Of CNPrinter)

        Public Index As String = ""

    End Class

    Public Class CNPrinterCollection
        Inherits CDataCollection(Of CNPrinter, CNPrinterCollection)
    End Class

    ''' <summary>One IPP printer URI.</summary>
    Public Class CPrinterUri
        Inherits CDataObject(Of CPrinterUri)

        Public Index As String = ""

    End Class

    Public Class CPrinterUriCollection
        Inherits CDataCollection(Of CPrinterUri, CPrinterUriCollection)
    End Class

    ''' <summary>One IPP operation (Type "PrintJob", "ValidateJob", "CancelJob"...).</summary>
    Public Class COperation
        Inherits CDataObject(Of COperation)

        Public Index As String = ""
        Public Type As String = ""

    End Class

    Public Class COperationCollection
        Inherits CDataCollection(Of COperation, COperationCollection)
    End Class

End Namespace
