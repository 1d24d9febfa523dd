' Stand-in for the host SDK's DataObjectV23 (Device.UserAuth.CAuthentication, CAuthCapability).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

    ''' <summary>
    ''' The device's authentication data: the settings, the accounts (tracks), the users and what
    ''' the device can hold.
    ''' </summary>
    Partial Public Class CAuthentication
        Inherits CDataObject(Of CAuthentication)

        Public AuthSetting As New CAuthSetting
        Public AuthCapability As New CAuthCapability
        Public TrackCollection As New CTrackInfoCollection
        Public UserCollection As New CUserInfoCollection

    End Class

    ''' <summary>What the device can hold.</summary>
    Public Class CAuthCapability
        Inherits CDataObject(Of CAuthCapability)

        ''' <summary>Entries (users and accounts together) the device can hold, as a number in text.</summary>
        Public MaxEntry As String = "0"

    End Class

End Namespace
