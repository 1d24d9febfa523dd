' Stand-in for the host SDK's Plugin.InterfaceDefine.DeviceManagement: the load settings of each
' function and the user's permissions on them.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

    ''' <summary>Whether a function is loaded and written, where from, and when last.</summary>
    Public Class CLoadConfig
        Inherits CDataObject(Of CLoadConfig)

        Public FunctionKind As EFunction = EFunction.ProductInfo
        Public DoLoad As Boolean = False
        Public DoWrite As Boolean = False
        Public CanOperate As Boolean = False
        Public LoadOption As ELoadOption = ELoadOption.Device
        Public LastAccessDate As DateTime = DateTime.MinValue

        ''' <summary>True while the function was never accessed (no LastAccessDate).</summary>
        Public ReadOnly Property IsNoAccess() As Boolean
            Get
                Return LastAccessDate = DateTime.MinValue
            End Get
        End Property

    End Class

    ''' <summary>The load settings of the functions of one device.</summary>
    Public Class CLoadConfigCollection
        Inherits CDataCollection(Of CLoadConfig, CLoadConfigCollection)

        ''' <summary>The first setting of the function, or Nothing when there is none.</summary>
        Public Function ItemByFunction(ByVal functionKind As EFunction) As CLoadConfig
            For Each item As CLoadConfig In Me
                If item.FunctionKind = functionKind Then Return item
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>Whether the user may use a function.</summary>
    Public Class CAccessPermission
        Inherits CDataObject(Of CAccessPermission)

        Public FunctionKind As EFunction = EFunction.ProductInfo
        Public HavePermission As Boolean = False

    End Class

    Public Class CAccessPermissionCollection
        Inherits CDataCollection(Of CAccessPermission, CAccessPermissionCollection)
    End Class

End Namespace
