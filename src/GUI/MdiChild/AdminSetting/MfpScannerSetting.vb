Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting
''' <summary>
''' The scan node's screen: the scan function settings (the subjects, texts, prefixes and suffixes have the address book's screens).
''' </summary>
Public Class MfpScannerSetting
    Inherits AbstractAdminSettingView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo, CR1Ph30PluginTypes.FunctionTreeNodeType.AdminScanType)
    End Sub

End Class
End Namespace
