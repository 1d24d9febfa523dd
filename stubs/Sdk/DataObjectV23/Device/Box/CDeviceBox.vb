' Stand-in for the host SDK's DataObjectV23 (Device.Box: the device's boxes).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box

    ''' <summary>The device's boxes: user, bulletin-board and relay boxes.</summary>
    Partial Public Class CDeviceBox
        Inherits CDataObject(Of CDeviceBox)

        Public UserBoxList As New CUserBoxList
        Public BulletinBoardBoxList As New CBulletinBoardBoxList
        Public RelayBoxList As New CRelayBoxList

    End Class

    ''' <summary>One box.</summary>
    Public Class CBoxInfo
        Inherits CDataObject(Of CBoxInfo)

        ''' <summary>The box number, as a number in text.</summary>
        Public BoxID As String = ""
        Public ComInf As New CComInf
        Public CreateInf As New CCreateInf

    End Class

    Public Class CUserBoxList
        Inherits CDataCollection(Of CBoxInfo, CUserBoxList)
    End Class

    Public Class CBulletinBoardBoxList
        Inherits CDataCollection(Of CBoxInfo, CBulletinBoardBoxList)
    End Class

    Public Class CRelayBoxList
        Inherits CDataCollection(Of CBoxInfo, CRelayBoxList)
    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box.Parameter

    ''' <summary>A box's common information.</summary>
    Public Class CComInf
        Inherits CDataObject(Of CComInf)

        Public BoxName As String = ""
        Public BoxAttribute As New CBoxAttribute

    End Class

    ''' <summary>A box's attribute: "Public" or "Private".</summary>
    Public Class CBoxAttribute
        Inherits CDataObject(Of CBoxAttribute)

        Public Attribute As String = ""

    End Class

    ''' <summary>Who made the box.</summary>
    Public Class CCreateInf
        Inherits CDataObject(Of CCreateInf)

        Public UserName As String = ""

    End Class

End Namespace
