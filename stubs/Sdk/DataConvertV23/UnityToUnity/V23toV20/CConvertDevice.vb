' Stand-in for the host SDK's DataConvertV23.UnityToUnity.V23toV20.CConvertDevice: a V2.3 device's
' data into the older (V2.0) data objects.
Imports DRADEVIO.bt.psa.v2.Standin
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

    ''' <summary>A device's data from the V2.3 format into the older one (what the older format has).</summary>
    Public NotInheritable Class CConvertDevice

        Private Sub New()
        End Sub

        ''' <summary>A new older-format device: identity, data and data as loaded.</summary>
        Public Shared Function DeviceToV20(ByVal objDevice As V23.CDevice) As V20.CDevice
            Return CMemberCopy.ConvertTo(Of V20.CDevice)(objDevice)
        End Function

        ''' <summary>New older-format device data from V2.3 device data (speed dials, accounts, users).</summary>
        Public Shared Function DataDataToV23(ByVal objDeviceData As V23.Device.CDeviceData) As V20.Device.CDeviceData
            Return CMemberCopy.ConvertTo(Of V20.Device.CDeviceData)(objDeviceData)
        End Function

    End Class

End Namespace
