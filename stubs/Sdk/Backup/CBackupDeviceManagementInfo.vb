' Stand-in for the host SDK's Backup (V20) MfpData.DeviceManagement.CBackupDeviceManagementInfo:
' the identity of a managed device as the older backup format keeps it.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement

    Public Class CBackupDeviceManagementInfo
        Inherits CDataObject(Of CBackupDeviceManagementInfo)

        Public HostAddress As String = ""
        Public MacAddress As String = ""
        Public SysName As String = ""
        Public FWVersion As String = ""
        Public SysObjectId As String = ""
        Public ModelName As String = ""
        Public GroupName As String = ""
        Public RegisterName As String = ""
        Public LocalFileName As String = ""
        Public MarketArea As String = ""
        Public Status As String = ""
        Public IsLocalFileManagement As Boolean = False
        Public AccessLimitOn As Boolean = False
        Public IsSelected1 As Boolean = False
        Public IsSelected2 As Boolean = False
        Public ShowOnList As Boolean = False
        Public KeyIndex As Integer = 0
        Public AdminInfo As New CAdminInfo

    End Class

    Public Class CAdminInfo
        Inherits CDataObject(Of CAdminInfo)

        Public Password As String = ""

    End Class

End Namespace
