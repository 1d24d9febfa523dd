' Stand-in for the host SDK's DataObjectV23 (Device.Box.CDeviceBox).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box

    Partial Public Class CDeviceBox
        Inherits CDataObject(Of CDeviceBox)

    End Class

End Namespace
