' Stand-in for the host SDK's DataObjectV23 (Device.AdminInfo.CAdminDeviceInfo).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo

    ''' <summary>What the device reports about itself: its current status and its counters.</summary>
    Partial Public Class CAdminDeviceInfo
        Inherits CDataObject(Of CAdminDeviceInfo)

        Public StatusInfo As New Status.CStatusInfo
        Public CounterInfo As New Counter.CCounterInfo

    End Class

End Namespace
