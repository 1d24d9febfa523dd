Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail

    ''' <summary>Definition tree of the Windows network settings (AdminSetting.Network.CWindowsNetwork), read by Define.Valid.DeviceInfoDetail.WindowsNetwork.</summary>
    Public Class CWindowsNetwork
        Public WorkGroup As New CDefineItem
        Public Host As New CDefineItem
        Public Comment As New CDefineItem
        ''' <summary>
        ''' ScanFunction, PrintFunction and Wins are nested groups built with New, so callers reach
        ''' their items without null checks. Their items stay unconstrained until Validater.Init
        ''' fills the ones the definitions file names.
        ''' </summary>
        Public ScanFunction As New CScanFunction
        Public PrintFunction As New CPrintFunction
        Public Wins As New CWins

        Public Class CScanFunction
            Public Enable As New CDefineItem
            Public NtlmSetting As New CDefineItem
            Public NtlmUserAuthentication As New CDefineItem
        End Class

        Public Class CPrintFunction
            Public Enable As New CDefineItem
            Public SmbPrinterList As New CSmbPrinterList

            Public Class CSmbPrinterList
                ''' <summary>
                ''' ArraySize limits how many printers the list may hold through its Max. SmbPrinter
                ''' is one CSmbPrinter, a single set of constraints rather than one per printer.
                ''' </summary>
                Public ArraySize As New CDefineItem
                Public SmbPrinter As New CSmbPrinter

                Public Class CSmbPrinter
                    Public Index As New CDefineItem
                    Public Name As New CDefineItem
                End Class
            End Class
        End Class

        Public Class CWins
            Public Enable As New CDefineItem
            Public AutoObtainSetting As New CDefineItem
            Public ServerList As New CServerList

            ''' <summary>
            ''' This is CWins.CServerList, a different type from CTcpipGeneral.CDns.CServerList. Its
            ''' CServer adds an Index item beside Priority and IpAddress.
            ''' </summary>
            Public Class CServerList
                Public ArraySize As New CDefineItem
                Public Server As New CServer

                Public Class CServer
                    Public Index As New CDefineItem
                    Public Priority As New CDefineItem
                    Public IpAddress As New CDefineItem
                End Class
            End Class
        End Class
    End Class

End Namespace
