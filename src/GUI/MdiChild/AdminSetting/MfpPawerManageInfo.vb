Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting
''' <summary>
''' The power management node's screen: the settings of its children (power, weekly timer, working days), shown only.
''' </summary>
Public Class MfpPawerManageInfo
    Inherits AbstractAdminSettingView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo, CR1Ph30PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType)
    End Sub

End Class
End Namespace
