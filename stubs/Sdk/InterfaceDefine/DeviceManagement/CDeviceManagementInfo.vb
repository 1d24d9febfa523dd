' Stand-in for the host SDK's Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo: what
' the host knows of one managed device (identity, administrator password, load settings).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

    ''' <summary>
    ''' One device as the host manages it: reached at HostAddress, or kept in the local file
    ''' LocalFileName (in the data folder) when IsLocalFileManagement is set.
    ''' </summary>
    Public Class CDeviceManagementInfo
        Inherits CDataObject(Of CDeviceManagementInfo)

        Public HostAddress As String = ""
        Public MacAddress As String = ""
        Public SysName As String = ""
        Public FWVersion As String = ""
        Public SysObjectId As String = ""
        Public ModelName As String = ""
        Public GroupName As String = ""
        Public RegisterName As String = ""
        Public LocalFileName As String = ""
        ''' <summary>Japan, NorthAmerica or Europe.</summary>
        Public MarketArea As String = ""
        Public Status As String = ""
        Public IsLocalFileManagement As Boolean = False
        Public AccessLimitOn As Boolean = False
        Public IsSelected1 As Boolean = False
        Public IsSelected2 As Boolean = False
        Public ShowOnList As Boolean = False
        Public KeyIndex As Integer = 0

        Public AdminInfo As New CAdminInfo
        Public OpenApiInfo As New COpenApiInfo
        Public SuperRestoreInfo As New CSuperRestoreInfo
        Public LoadConfigList As New CLoadConfigCollection
        Public AccessPermissionList As New CAccessPermissionCollection

        ''' <summary>True when the function has a load setting that is set to load.</summary>
        Public Function IsLoadFunction(ByVal functionKind As EFunction) As Boolean
            Dim loadConfig As CLoadConfig = LoadConfigList.ItemByFunction(functionKind)
            Return loadConfig IsNot Nothing AndAlso loadConfig.DoLoad
        End Function

        ''' <summary>The identity of the device in the older (V20) backup format.</summary>
        Public Function ToBackupDeviceManagementInfo() As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Dim result As New Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            result.HostAddress = HostAddress
            result.MacAddress = MacAddress
            result.SysName = SysName
            result.FWVersion = FWVersion
            result.SysObjectId = SysObjectId
            result.ModelName = ModelName
            result.GroupName = GroupName
            result.RegisterName = RegisterName
            result.LocalFileName = LocalFileName
            result.MarketArea = MarketArea
            result.Status = Status
            result.IsLocalFileManagement = IsLocalFileManagement
            result.AccessLimitOn = AccessLimitOn
            result.IsSelected1 = IsSelected1
            result.IsSelected2 = IsSelected2
            result.ShowOnList = ShowOnList
            result.KeyIndex = KeyIndex
            result.AdminInfo.Password = AdminInfo.Password
            Return result
        End Function

    End Class

    ''' <summary>The administrator login the host uses on the device.</summary>
    Public Class CAdminInfo
        Inherits CDataObject(Of CAdminInfo)

        Public Password As String = ""

    End Class

    ''' <summary>How the host reaches the device's OpenAPI.</summary>
    Public Class COpenApiInfo
        Inherits CDataObject(Of COpenApiInfo)

        Public IsConnected As Boolean = False
        Public KMNetHttpdOpenAPiUri As String = ""
        Public KMNetHttpdOpenAPiSslUri As String = ""
        Public OpenApiUserName As String = ""
        Public OpenApiPassword As String = ""
        Public SaveOpenApiUserPassword As Boolean = False
        Public SSLOn As Boolean = False
        Public Port As String = ""
        Public SslPort As String = ""

    End Class

    ''' <summary>A backup file to restore the device from before its window opens.</summary>
    Public Class CSuperRestoreInfo
        Inherits CDataObject(Of CSuperRestoreInfo)

        Public Enable As Boolean = False
        ''' <summary>The backup file: a full path, or a name in the data folder.</summary>
        Public FileName As String = ""

    End Class

End Namespace
