' Stand-in for the host SDK's DataObject (the older, V2.0 data format): CDevice and
' Device.CDeviceData, with the parts the plug-in and the conversions use.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObject

    ''' <summary>
    ''' One device in the older data format: its identity, DeviceData (the data in use) and
    ''' DeviceDataB02 (the data as loaded).
    ''' </summary>
    Public Class CDevice
        Inherits CDataObject(Of CDevice)
        Implements Plugin.InterfaceDefine.IDevice

        ''' <summary>The key of this data format among a device's data in several formats.</summary>
        Public Const VERSION_KEY As String = "V20"

        Public HostAddress As String = ""
        Public MacAddress As String = ""
        Public SysName As String = ""
        Public FWVersion As String = ""
        Public SysObjectId As String = ""
        Public ModelName As String = ""

        Public DeviceData As New Device.CDeviceData
        Public DeviceDataB02 As New Device.CDeviceData

        ''' <summary>The key of the data format (<see cref="VERSION_KEY"/>).</summary>
        Public ReadOnly Property Key() As String
            Get
                Return VERSION_KEY
            End Get
        End Property

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObject.Device

    ''' <summary>The device's settings in the older format: address book and authentication.</summary>
    Public Class CDeviceData
        Inherits CDataObject(Of CDeviceData)

        Public Address As New CAddress
        Public Authentication As New UserAuth.CAuthentication

    End Class

    ''' <summary>The address book: the speed dials.</summary>
    Public Class CAddress
        Inherits CDataObject(Of CAddress)

        Public AbbrCollection As New Address.CAbbrCollection

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

    ''' <summary>The authentication data: the accounts (tracks) and the users.</summary>
    Public Class CAuthentication
        Inherits CDataObject(Of CAuthentication)

        Public TrackCollection As New CTrackInfoCollection
        Public UserCollection As New CUserInfoCollection

    End Class

End Namespace
