' Stand-in for the host SDK's Plugin.InterfaceDefine.ResultReceiver: how the host hears back from
' a plug-in.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ResultReceiver

    ''' <summary>The host's side: takes a management info the plug-in changed (e.g. last access dates).</summary>
    Public Interface IDeviceManagementReceiver
        Sub ChangeDeviceManagement(ByVal deviceManagementInfo As CDeviceManagementInfo)
    End Interface

End Namespace
