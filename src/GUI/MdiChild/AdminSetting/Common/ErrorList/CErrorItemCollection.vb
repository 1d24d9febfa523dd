Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
''' <summary>
''' The edit state of the administrator setting items whose screen has not been opened.
''' CParameterInfo asks it for the state of such a tree node.
''' </summary>
Public Class CErrorItemCollection

    ''' <summary>The device whose administrator settings are asked about.</summary>
    Private myDeviceInfo As DataObjectV23.CDevice

    Public Sub New(ByVal _DeviceInfo As DataObjectV23.CDevice)
        myDeviceInfo = _DeviceInfo
    End Sub

    ''' <summary>
    ''' The edit state of one administrator tree item, as its screen would give it: its section
    ''' compared with the data as loaded (DeviceDataB02) and, when changed, checked against its
    ''' definition (see CAdminSection.GetEditFlag).
    ''' </summary>
    Public Function GetEditFlag(ByVal enmFunctionItem As CR1Ph30PluginTypes.FunctionTreeNodeType) As CEnumDefine.EEditFlag
        Return CAdminSection.GetEditFlag(enmFunctionItem, myDeviceInfo)
    End Function

End Class
End Namespace
