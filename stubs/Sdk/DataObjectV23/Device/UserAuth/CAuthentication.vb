' Stand-in for the host SDK's DataObjectV23 (Device.UserAuth.CAuthentication).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

    Partial Public Class CAuthentication
        Inherits CDataObject(Of CAuthentication)

    End Class

End Namespace
