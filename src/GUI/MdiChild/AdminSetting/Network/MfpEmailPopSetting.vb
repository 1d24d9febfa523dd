Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting.Network
''' <summary>
''' The e-mail receiving (POP) node's screen.
''' </summary>
Public Class MfpEmailPopSetting
    Inherits AbstractAdminSettingView

    ''' <summary>
    ''' Forwards the shared objects and selects AdminEMailPopType. The class has no members besides
    ''' this constructor, so any change to the POP screen's behaviour belongs in
    ''' AbstractAdminSettingView.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo, CR1Ph30PluginTypes.FunctionTreeNodeType.AdminEMailPopType)
    End Sub

End Class
End Namespace
