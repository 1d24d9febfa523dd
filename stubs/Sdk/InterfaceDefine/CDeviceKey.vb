' Stand-in for the host SDK's Plugin.InterfaceDefine.CDeviceKey and CDeviceKeyCollection: the device
' models a plug-in supports.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>One supported model: its SNMP object id, the data format version and its name.</summary>
    Public Class CDeviceKey
        Inherits CDataObject(Of CDeviceKey)

        Public SysObjectId As String = ""
        Public Version As String = ""
        Public ModelName As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal _SysObjectId As String, ByVal _Version As String, ByVal _ModelName As String)
            SysObjectId = _SysObjectId
            Version = _Version
            ModelName = _ModelName
        End Sub

    End Class

    Public Class CDeviceKeyCollection
        Inherits CDataCollection(Of CDeviceKey, CDeviceKeyCollection)
    End Class

End Namespace
