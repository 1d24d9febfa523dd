' Stand-in for the host SDK's DataObjectV23 (Device.CDeviceAdminSetting): the device's
' administration settings.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device

    ''' <summary>
    ''' The administration settings of a device: the permanent settings (scan, security, fax,
    ''' administrator, date and time, power, timers), the network settings and the read-only
    ''' description of the device (market area, supported functions, options).
    ''' </summary>
    Partial Public Class CDeviceAdminSetting
        Inherits CDataObject(Of CDeviceAdminSetting)

        Public PermanentSetting As New AdminSetting.CDevicePermanentSetting
        Public NetworkSetting As New AdminSetting.CNetworkSetting
        Public DeviceDetailInfo As New AdminSetting.CDeviceDetailInfo

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting

    ''' <summary>
    ''' Stand-in helper (not an SDK name): the SDK keeps flags as the texts "True"/"False"; this
    ''' reads and writes them.
    ''' </summary>
    Friend NotInheritable Class CFlag

        Private Sub New()
        End Sub

        ''' <summary>True when the text is "True" (in any case).</summary>
        Public Shared Function IsTrue(ByVal strValue As String) As Boolean
            Return String.Equals(strValue, Boolean.TrueString, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The text of a flag: "True" or "False".</summary>
        Public Shared Function ToText(ByVal blnValue As Boolean) As String
            Return If(blnValue, Boolean.TrueString, Boolean.FalseString)
        End Function

    End Class

End Namespace
