' Stand-in for the host SDK's DataObjectV23 (Device.AdminInfo.CAdminDeviceInfo).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo

    Partial Public Class CAdminDeviceInfo
        Inherits CDataObject(Of CAdminDeviceInfo)

    End Class

End Namespace
