' Stand-in for the host SDK's DataObject (older, V2.0 format): Device.UserAuth.CTrackInfo,
' CTrackInfoCollection, CUserInfo, CUserInfoCollection and their Parameter settings.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

    ''' <summary>One account (track): its settings and its edit state.</summary>
    Public Class CTrackInfo
        Inherits CDataObject(Of CTrackInfo)

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData
        Public TrackSetting As New CTrackSetting

    End Class

    Public Class CTrackInfoCollection
        Inherits CDataCollection(Of CTrackInfo, CTrackInfoCollection)
    End Class

    ''' <summary>One user: the user's settings and edit state.</summary>
    Public Class CUserInfo
        Inherits CDataObject(Of CUserInfo)

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData
        Public AuthUserSetting As New CAuthUserSetting

    End Class

    Public Class CUserInfoCollection
        Inherits CDataCollection(Of CUserInfo, CUserInfoCollection)
    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

    ''' <summary>One account's settings.</summary>
    Public Class CTrackSetting
        Inherits CDataObject(Of CTrackSetting)

        Public TrackID As String = ""
        Public TrackName As String = ""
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
        Public TrackID As String = ""
        Public TrackName As String = ""
        Public TotalPrint As New CTotalPrint
        Public ColorPrint As New CColorPrint
        Public BwPrint As New CBwPrint
        Public ColorSend As New CColorSend
        Public FunctionLimit As New CFunctionLimit

    End Class

    ''' <summary>The page limit on all prints.</summary>
    Public Class CTotalPrint
        Inherits CDataObject(Of CTotalPrint)

        Public IsLimitOn As Boolean = False
        Public Limit As String = "0"

    End Class

    ''' <summary>Colour printing: allowed or not, and its page limit.</summary>
    Public Class CColorPrint
        Inherits CDataObject(Of CColorPrint)

        Public IsPrint As Boolean = False
        Public IsLimitOn As Boolean = False
        Public Limit As String = "0"

    End Class

    ''' <summary>Black and white printing: allowed or not, and its page limit.</summary>
    Public Class CBwPrint
        Inherits CDataObject(Of CBwPrint)

        Public IsPrint As Boolean = False
        Public IsLimitOn As Boolean = False
        Public Limit As String = "0"

    End Class

    ''' <summary>Colour sending allowed or not.</summary>
    Public Class CColorSend
        Inherits CDataObject(Of CColorSend)

        Public IsSend As Boolean = False

    End Class

    ''' <summary>The functions a user may use.</summary>
    Public Class CFunctionLimit
        Inherits CDataObject(Of CFunctionLimit)

        Public IsEnableCopy As Boolean = False
        Public IsEnableScan As Boolean = False
        Public IsEnableFaxSend As Boolean = False
        Public IsEnableBox As Boolean = False
        Public IsEnablePrint As Boolean = False
        Public IsEnablePrintSend As Boolean = False

    End Class

End Namespace
