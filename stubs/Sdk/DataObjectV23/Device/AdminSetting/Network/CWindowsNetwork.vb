' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Network.CWindowsNetwork, with
' its parts in Network.Parameter): the Windows (SMB) network settings.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

    ''' <summary>The Windows network: work group, host name, comment, SMB scan and print, WINS.</summary>
    Public Class CWindowsNetwork
        Inherits CDataObject(Of CWindowsNetwork)

        Public WorkGroup As String = "WORKGROUP"
        Public Host As String = ""
        Public Comment As String = ""
        Public ScanFunction As New CSmbScanFunction
        Public PrintFunction As New CSmbPrintFunction
        Public Wins As New CWins

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

    ''' <summary>Scan to SMB: on or off, the NTLM version ("v1", "v2"), NTLM user authentication.</summary>
    Public Class CSmbScanFunction
        Inherits CDataObject(Of CSmbScanFunction)

        Public Enable As String = Boolean.TrueString
        Public NtlmSetting As String = "v1"
        Public NtlmUserAuthentication As String = Boolean.FalseString

    End Class

    ''' <summary>SMB printing: on or off, and the device's printer names.</summary>
    Public Class CSmbPrintFunction
        Inherits CDataObject(Of CSmbPrintFunction)

        Public Enable As String = Boolean.FalseString
        Public SmbPrinterList As New CSmbPrinterCollection

    End Class

    ''' <summary>One SMB printer name.</summary>
    Public Class CSmbPrinter
        Inherits CDataObject(Of CSmbPrinter)

        Public Index As String = ""
        Public Name As String = ""

    End Class

    Public Class CSmbPrinterCollection
        Inherits CDataCollection(Of CSmbPrinter, CSmbPrinterCollection)
    End Class

    ''' <summary>WINS: on or off, servers obtained automatically or the servers listed.</summary>
    Public Class CWins
        Inherits CDataObject(Of CWins)

        Public Enable As String = Boolean.FalseString
        Public AutoObtainSetting As String = Boolean.TrueString
        Public WinsServerList As New CWinsServerCollection

    End Class

    ''' <summary>One WINS server.</summary>
    Public Class CWinsServer
        Inherits CDataObject(Of CWinsServer)

        Public Index As String = ""
        Public Priority As String = ""
        Public IpAddress As String = "0.0.0.0"

    End Class

    Public Class CWinsServerCollection
        Inherits CDataCollection(Of CWinsServer, CWinsServerCollection)
    End Class

End Namespace
