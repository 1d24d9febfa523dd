' Stand-in for the host SDK's DataConvertV23.UnityToUnity.V20toV23: the conversions of the older
' (V2.0) data objects into the V2.3 ones (CConvertDevice, UserAuth.CTrack, UserAuth.CUser; Address.CAbbr is in CAbbr.vb).
Imports DRADEVIO.bt.psa.v2.Standin
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

    ''' <summary>A device's data from the older format into the V2.3 one.</summary>
    Public NotInheritable Class CConvertDevice

        Private Sub New()
        End Sub

        ''' <summary>A new V2.3 device holding what the older device has (identity, data, data as loaded).</summary>
        Public Shared Function DeviceToV23(ByVal objDevice As V20.CDevice) As V23.CDevice
            Return CMemberCopy.ConvertTo(Of V23.CDevice)(objDevice)
        End Function

        ''' <summary>New V2.3 device data holding the older data's speed dials, accounts and users.</summary>
        Public Shared Function DataDataToV23(ByVal objDeviceData As V20.Device.CDeviceData) As V23.Device.CDeviceData
            Return CMemberCopy.ConvertTo(Of V23.Device.CDeviceData)(objDeviceData)
        End Function

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth

    ''' <summary>An account (track) from the older format into the V2.3 one.</summary>
    Public NotInheritable Class CTrack

        Private Sub New()
        End Sub

        ''' <summary>The older account copied into objTo, or into a new V2.3 account when objTo is Nothing.</summary>
        Public Shared Function ConvertItem(ByVal objFrom As V20.Device.UserAuth.CTrackInfo, ByVal objTo As V23.Device.UserAuth.CTrackInfo) As V23.Device.UserAuth.CTrackInfo
            If objTo Is Nothing Then objTo = New V23.Device.UserAuth.CTrackInfo
            CMemberCopy.CopyInto(objFrom, objTo)
            Return objTo
        End Function

        ''' <summary>Copies the older account settings into objTo.</summary>
        Public Shared Sub ConvertTrackSetting(ByVal objFrom As V20.Device.UserAuth.Parameter.CTrackSetting, ByVal objTo As V23.Device.UserAuth.Parameter.CTrackSetting)
            CMemberCopy.CopyInto(objFrom, objTo)
        End Sub

    End Class

    ''' <summary>A user from the older format into the V2.3 one.</summary>
    Public NotInheritable Class CUser

        Private Sub New()
        End Sub

        ''' <summary>The older user copied into objTo, or into a new V2.3 user when objTo is Nothing.</summary>
        Public Shared Function ConvertItem(ByVal objFrom As V20.Device.UserAuth.CUserInfo, ByVal objTo As V23.Device.UserAuth.CUserInfo) As V23.Device.UserAuth.CUserInfo
            If objTo Is Nothing Then objTo = New V23.Device.UserAuth.CUserInfo
            CMemberCopy.CopyInto(objFrom, objTo)
            Return objTo
        End Function

        ''' <summary>Copies the older user settings into objTo.</summary>
        Public Shared Sub ConvertAuthUserSetting(ByVal objFrom As V20.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objTo As V23.Device.UserAuth.Parameter.CAuthUserSetting)
            CMemberCopy.CopyInto(objFrom, objTo)
        End Sub

    End Class

End Namespace
