' Stand-in for the host SDK's DataObjectV23 (Device.UserAuth.Parameter.CTrackSetting, CAuthUserSetting).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

    ''' <summary>One account's (track's) settings.</summary>
    Public Class CTrackSetting
        Inherits CDataObject(Of CTrackSetting)

        Public TrackID As String = ""
        Public TrackName As String = ""
        ''' <summary>Free text shown in place of the name when accounts are known by password.</summary>
        Public TrackInfo As String = ""
        Public TrackPassword As String = ""
        Public TotalPrint As New CTotalPrint
        Public ColorPrint As New CColorPrint
        Public BwPrint As New CBwPrint
        Public ColorSend As New CColorSend

    End Class

    ''' <summary>One user's settings.</summary>
    Public Class CAuthUserSetting
        Inherits CDataObject(Of CAuthUserSetting)

        Public AuthNo As String = ""
        Public UserName As String = ""
        ''' <summary>The user's e-mail address.</summary>
        Public Address As String = ""
        Public Password As String = ""
        ''' <summary>The account the user belongs to, when accounts are tracked with users.</summary>
        Public TrackID As String = ""
        Public TrackName As String = ""
        Public TotalPrint As New CTotalPrint
        Public ColorPrint As New CColorPrint
        Public BwPrint As New CBwPrint
        Public ColorSend As New CColorSend
        Public FunctionLimit As New CFunctionLimit

    End Class

End Namespace
