Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting.Network
''' <summary>
''' The TCP socket node's screen, checked by its definitions.
''' </summary>
Public Class MfpTcpSocketSetting
    Inherits AbstractAdminSettingView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo, CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTcpSocketType)
    End Sub

End Class
End Namespace
