Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting
''' <summary>
''' The administrator node's screen: the administrator's details and the device's date and time, checked by their definitions.
''' </summary>
Public Class MfpAdminSetting
    Inherits AbstractAdminSettingView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo, CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRootType)
    End Sub

End Class
End Namespace
