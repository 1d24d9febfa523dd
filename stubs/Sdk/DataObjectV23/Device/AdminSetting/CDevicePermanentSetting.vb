' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.CDevicePermanentSetting): the
' settings the device keeps for good (scan, security, fax, administrator, clock, power, timers).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting

    ''' <summary>The device's permanent settings, section by section.</summary>
    Public Class CDevicePermanentSetting
        Inherits CDataObject(Of CDevicePermanentSetting)

        Public Scan As New Permanent.CScan
        Public Security As New Permanent.CSecurity
        Public Fax As New Permanent.CPermanentFax
        Public NetworkFaxPermanentInf As New Permanent.CNetworkFaxPermanentInf
        Public Admin As New Permanent.CAdmin
        Public DateTimeSetting As New Permanent.CDateTimeSetting
        Public Power As New Permanent.CPower
        Public WeeklyTimer As New Permanent.CWeeklyTimer
        Public WorkingDaySetting As New Permanent.CWorkingDaySetting

    End Class

End Namespace
