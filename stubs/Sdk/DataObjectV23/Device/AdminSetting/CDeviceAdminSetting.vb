' Stand-in for the host SDK's DataObjectV23 (Device.CDeviceAdminSetting).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device

    Partial Public Class CDeviceAdminSetting
        Inherits CDataObject(Of CDeviceAdminSetting)

    End Class

End Namespace
