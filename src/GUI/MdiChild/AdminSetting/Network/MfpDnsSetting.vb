Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting.Network
''' <summary>
''' The DNS node's screen: the TCP/IP settings (address and DNS), checked by their definitions.
''' </summary>
Public Class MfpDnsSetting
    Inherits AbstractAdminSettingView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo, CR1Ph30PluginTypes.FunctionTreeNodeType.AdminDnsType)
    End Sub

End Class
End Namespace
