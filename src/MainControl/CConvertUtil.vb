' Builds a backup-side device management record from the plugin interface record by copying its
' fields one at a time. ConvertDeviceManagementInfo copies scalar values directly. It writes the
' admin password and the OpenAPI connection settings into sub-objects that the new record already
' holds. It hands the two collections to private converters, which create new elements and
' translate enum fields by member name rather than by number.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Imports IfDM = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports BkDM = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Namespace MainControl

    Public Class CConvertUtil
        Public Shared Function ConvertDeviceManagementInfo(ByVal source As IfDM.CDeviceManagementInfo) As BkDM.CBackupDeviceManagementInfo
            Dim result As New BkDM.CBackupDeviceManagementInfo
            result.AccessLimitOn = source.AccessLimitOn
            ' The access list is converted and then copied. Because Copy is called on the
            ' converted list, the source list is expected to be present here.
            result.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy
            ' Only the password is taken from AdminInfo. AdminInfo and OpenApiInfo are written
            ' into rather than replaced, so the new backup record must already create both
            ' sub-objects.
            result.AdminInfo.Password = source.AdminInfo.Password
            result.FWVersion = source.FWVersion
            result.GroupName = source.GroupName
            result.HostAddress = source.HostAddress
            result.IsLocalFileManagement = source.IsLocalFileManagement
            result.IsSelected1 = source.IsSelected1
            result.IsSelected2 = source.IsSelected2
            result.KeyIndex = source.KeyIndex
            ' Unlike the access list, the converted load-config list is assigned without a further
            ' copy, and a Nothing source gives Nothing.
            result.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
            result.LocalFileName = source.LocalFileName
            result.MacAddress = source.MacAddress
            result.MarketArea = source.MarketArea
            result.ModelName = source.ModelName

            '--------------------------------------------------------------------------------------------------
            result.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
            result.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
            result.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
            result.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
            result.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
            result.OpenApiInfo.Port = source.OpenApiInfo.Port
            result.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
            result.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
            result.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
            result.OpenApiInfo.Port = source.OpenApiInfo.Port
            '--------------------------------------------------------------------------------------------------

            result.RegisterName = source.RegisterName
            result.ShowOnList = source.ShowOnList
            result.Status = source.Status
            result.SysName = source.SysName
            result.SysObjectId = source.SysObjectId


            Return result
        End Function

        ''' <summary>
        ''' Nothing in gives Nothing out. Otherwise a new collection gets one new element for each
        ''' source element, in the same order, so an empty source gives an empty collection.
        ''' </summary>
        Private Shared Function convertAccessPermessionList(ByVal sourceList As IfDM.CAccessPermissionCollection) As BkDM.CAccessPermissionCollection

            If sourceList Is Nothing Then
                Return Nothing
            End If

            Dim result As New BkDM.CAccessPermissionCollection
            Dim accessPermission As BkDM.CAccessPermission

            For index = 0 To sourceList.Count - 1
                accessPermission = New BkDM.CAccessPermission
                ' Enums are matched by name: ToString gives the source member's name, and
                ' Enum.Parse finds the backup member with that same name, whatever their numeric
                ' values. A source value with no name turns into its number as text, which Parse
                ' accepts as that number. A name that the backup enum lacks makes Parse throw
                ' ArgumentException.
                accessPermission.FunctionKind = [Enum].Parse(GetType(BkDM.CEnumDefine.EFunction), sourceList.Item(index).FunctionKind.ToString)
                accessPermission.HavePermission = sourceList.Item(index).HavePermission

                result.Add(accessPermission)
            Next
            Return result
        End Function

        Private Shared Function convertLoadConfigList(ByVal sourceList As IfDM.CLoadConfigCollection) As BkDM.CLoadConfigCollection
            If sourceList Is Nothing Then
                Return Nothing
            End If
            Dim result As New BkDM.CLoadConfigCollection
            Dim accessPermission As BkDM.CLoadConfig
            For index = 0 To sourceList.Count - 1

                accessPermission = New BkDM.CLoadConfig
                ' FunctionKind and LoadOption are translated by name, as in the access-list
                ' converter; the other fields are copied as they are.
                accessPermission.FunctionKind = [Enum].Parse(GetType(BkDM.CEnumDefine.EFunction), sourceList.Item(index).FunctionKind.ToString)
                accessPermission.CanOperate = sourceList.Item(index).CanOperate
                accessPermission.DoLoad = sourceList.Item(index).DoLoad
                accessPermission.DoWrite = sourceList.Item(index).DoWrite
                accessPermission.LastAccessDate = sourceList.Item(index).LastAccessDate
                accessPermission.LoadOption = [Enum].Parse(GetType(BkDM.CEnumDefine.ELoadOption), sourceList.Item(index).LoadOption.ToString)
                result.Add(accessPermission)
            Next
            Return result
        End Function
    End Class
End Namespace
