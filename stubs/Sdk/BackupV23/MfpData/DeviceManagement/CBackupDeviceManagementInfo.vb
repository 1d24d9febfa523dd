' Stand-in for the host SDK's BackupV23.MfpData.DeviceManagement: the management info of a device as
' a backup (local) file keeps it. Its enums have the names of Plugin.InterfaceDefine.CEnumDefine's.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CEnumDefine

Namespace DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement

    Public Class CEnumDefine

        Public Enum EFunction
            ProductInfo
            Address
            UserAuth
            Admin
        End Enum

        Public Enum ELoadOption
            Device
            Cache
        End Enum

    End Class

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
        Public OpenApiInfo As New COpenApiInfo
        Public LoadConfigList As New CLoadConfigCollection
        Public AccessPermissionList As New CAccessPermissionCollection

    End Class

    Public Class CAdminInfo
        Inherits CDataObject(Of CAdminInfo)

        Public Password As String = ""

    End Class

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

    Public Class CLoadConfig
        Inherits CDataObject(Of CLoadConfig)

        Public FunctionKind As EFunction = EFunction.ProductInfo
        Public DoLoad As Boolean = False
        Public DoWrite As Boolean = False
        Public CanOperate As Boolean = False
        Public LoadOption As ELoadOption = ELoadOption.Device
        Public LastAccessDate As DateTime = DateTime.MinValue

    End Class

    Public Class CLoadConfigCollection
        Inherits CDataCollection(Of CLoadConfig, CLoadConfigCollection)
    End Class

    Public Class CAccessPermission
        Inherits CDataObject(Of CAccessPermission)

        Public FunctionKind As EFunction = EFunction.ProductInfo
        Public HavePermission As Boolean = False

    End Class

    Public Class CAccessPermissionCollection
        Inherits CDataCollection(Of CAccessPermission, CAccessPermissionCollection)
    End Class

End Namespace
