' Stand-in for the host SDK's DataObjectV23 (Device.CAddress).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device

    Partial Public Class CAddress
        Inherits CDataObject(Of CAddress)

    End Class

End Namespace
