Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting.Network.LDAP
''' <summary>
''' The screen of one LDAP server (the tree's LDAP server 1 to 5).
''' </summary>
Public Class MfpServerSetting
    Inherits AbstractAdminSettingView

    ''' <param name="_ServerIndex">The server's position in the list, 0 to 4.</param>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo, _
                   ByVal _ServerIndex As Integer)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo, CType(CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type + _ServerIndex, CR1Ph30PluginTypes.FunctionTreeNodeType))
    End Sub

End Class
End Namespace
