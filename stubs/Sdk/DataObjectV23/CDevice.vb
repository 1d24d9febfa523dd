' Stand-in for the host SDK's DataObjectV23: the device's data as the plug-in reads and edits it.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23

    ''' <summary>
    ''' One device: its identity, DeviceData (what the user edits), DeviceDataB01 and
    ''' DeviceDataB02 (the data as loaded, to compare with), and its read-only information.
    ''' </summary>
    Partial Public Class CDevice
        Inherits CDataObject(Of CDevice)

        Public HostAddress As String = ""
        Public MacAddress As String = ""
        Public SysName As String = ""
        Public FWVersion As String = ""
        Public SysObjectId As String = ""
        Public ModelName As String = ""

        Public DeviceData As New Device.CDeviceData
        Public DeviceDataB01 As New Device.CDeviceData
        Public DeviceDataB02 As New Device.CDeviceData
        Public AdminDeviceInfo As New Device.AdminInfo.CAdminDeviceInfo

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device

    ''' <summary>The device's settings: address book, authentication, administration, boxes.</summary>
    Partial Public Class CDeviceData
        Inherits CDataObject(Of CDeviceData)

        Public Address As New CAddress
        Public Authentication As New UserAuth.CAuthentication
        Public DeviceAdminSetting As New CDeviceAdminSetting
        Public DeviceBox As New Box.CDeviceBox

    End Class

End Namespace
