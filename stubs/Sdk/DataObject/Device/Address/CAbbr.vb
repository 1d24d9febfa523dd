' Stand-in for the host SDK's DataObject (older, V2.0 format): Device.Address.CAbbr,
' CAbbrCollection and the Parameter classes of a speed dial's destination.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.Address

    ''' <summary>One speed dial: its number, name, search key, destination and edit state.</summary>
    Public Class CAbbr
        Inherits CDataObject(Of CAbbr)

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData
        Public AbbrNo As String = ""
        Public Name As String = ""
        Public SearchKey As String = ""
        Public WellUse As String = "False"
        Public SendConfiguration As New CSendConfiguration

        ''' <summary>The send mode of the destination (a "Fax" destination is FaxFolder).</summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Dim strSendMode As String = SendConfiguration.AddressInfo.SendMode
            If strSendMode = "Fax" Then Return CEnumDefine.SendModeType.FaxFolder
            If strSendMode <> "" AndAlso [Enum].IsDefined(GetType(CEnumDefine.SendModeType), strSendMode) Then
                Return DirectCast([Enum].Parse(GetType(CEnumDefine.SendModeType), strSendMode), CEnumDefine.SendModeType)
            End If
            Return CEnumDefine.SendModeType.None
        End Function

    End Class

    Public Class CAbbrCollection
        Inherits CDataCollection(Of CAbbr, CAbbrCollection)
    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter

    ''' <summary>Where a speed dial sends.</summary>
    Public Class CSendConfiguration
        Inherits CDataObject(Of CSendConfiguration)

        Public AddressInfo As New CAddressInfo

    End Class

    ''' <summary>
    ''' The destination: SendMode ("Email", "Fax", "Ifax", "Smb", "Ftp", "Box", "SipFax",
    ''' "IPAddressFax"; "" in an empty slot) and the address of each mode.
    ''' </summary>
    Public Class CAddressInfo
        Inherits CDataObject(Of CAddressInfo)

        Public SendMode As String = ""
        Public EmailMode As New CEmailMode
        Public IfaxMode As New CIfaxMode
        Public FaxMode As New CFaxMode
        Public SmbMode As New CSmbMode
        Public FtpServerMode As New CFtpServerMode
        Public BoxMode As New CBoxMode
        Public SipFaxMode As New CSipFaxMode
        Public IPAddressFaxMode As New CIPAddressFaxMode

    End Class

    Public Class CEmailMode
        Inherits CDataObject(Of CEmailMode)
        Public ToInfo As String = ""
    End Class

    Public Class CIfaxMode
        Inherits CDataObject(Of CIfaxMode)
        Public ToInfo As String = ""
    End Class

    Public Class CFaxMode
        Inherits CDataObject(Of CFaxMode)
        Public PhoneNumber As String = ""
    End Class

    Public Class CSmbMode
        Inherits CDataObject(Of CSmbMode)
        Public Host As String = ""
        Public Folder As String = ""
        Public User As String = ""
        Public Password As String = ""
    End Class

    Public Class CFtpServerMode
        Inherits CDataObject(Of CFtpServerMode)
        Public Address As String = ""
        Public Folder As String = ""
        Public User As String = ""
        Public Password As String = ""
        Public PortNo As String = "21"
        Public Anonymous As String = "False"
        Public Passive As String = "False"
        Public Proxy As String = "False"
    End Class

    Public Class CBoxMode
        Inherits CDataObject(Of CBoxMode)
        Public BoxID As String = ""
        Public Name As String = ""
    End Class

    Public Class CSipFaxMode
        Inherits CDataObject(Of CSipFaxMode)
        Public PhoneNumber As String = ""
    End Class

    Public Class CIPAddressFaxMode
        Inherits CDataObject(Of CIPAddressFaxMode)
        Public Host As String = ""
        Public PortNo As String = ""
    End Class

End Namespace
