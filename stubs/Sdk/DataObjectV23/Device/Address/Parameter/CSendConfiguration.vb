' Stand-in for the host SDK's DataObjectV23 (Device.Address.Parameter: CSendConfiguration,
' CAddressInfo and the destination of each send mode).
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

    ''' <summary>Where and how an entry sends: line, destination, notification and mail texts.</summary>
    Public Class CSendConfiguration
        Inherits CDataObject(Of CSendConfiguration)

        ''' <summary>"Scan" or "Fax" (program keys); "" when not set.</summary>
        Public SendGroup As String = ""
        Public AddressInfo As New CAddressInfo
        Public NotificationMode As New CNotificationMode
        Public EmailInfo As New CEmailInfo

    End Class

    ''' <summary>
    ''' The destination: the send mode ("Email", "Fax", "Ftp", "Smb", "Box", "Ifax", "SipFax",
    ''' "IPAddressFax", "Abbr", "GroupAbbr"; "None" in an empty slot) and the address of each
    ''' mode. Abbr and GroupAbbr (program keys) point at a speed dial or a group by number.
    ''' </summary>
    Public Class CAddressInfo
        Inherits CDataObject(Of CAddressInfo)

        Public SendMode As String = "None"
        Public AbbrNo As String = ""
        Public GroupAbbrNo As String = ""
        Public EmailMode As New CEmailMode
        Public FaxMode As New CFaxMode
        Public FtpServerMode As New CFtpServerMode
        Public SmbMode As New CSmbMode
        Public BoxMode As New CBoxMode
        Public IfaxMode As New CIfaxMode
        Public SipFaxMode As New CSipFaxMode
        Public IPAddressFaxMode As New CIPAddressFaxMode

        ''' <summary>The speed-dial number as shown: four digits ("0001").</summary>
        Public ReadOnly Property DispAbbrNo() As String
            Get
                Return CFlagText.DispNo(AbbrNo, 4)
            End Get
        End Property

        ''' <summary>The group number as shown: three digits ("001").</summary>
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                Return CFlagText.DispNo(GroupAbbrNo, 3)
            End Get
        End Property

        ''' <summary>SendMode as the enum; an empty or unknown text is None.</summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Return CFlagText.ToEnum(Of CEnumDefine.SendModeType)(SendMode)
        End Function

        ''' <summary>Every field back to a new object's value, the send mode included.</summary>
        Public Sub SetDefault()
            ResetFields()
        End Sub

    End Class

    Public Class CEmailMode
        Inherits CDataObject(Of CEmailMode)

        Public ToInfo As String = ""

    End Class

    Public Class CFaxMode
        Inherits CDataObject(Of CFaxMode)

        Public PhoneNumber As String = ""

    End Class

    Public Class CFtpServerMode
        Inherits CDataObject(Of CFtpServerMode)

        Public Address As String = ""
        Public Folder As String = ""
        Public PortNo As String = "21"
        Public User As String = ""
        Public Password As String = ""
        Public Anonymous As String = Boolean.FalseString
        Public Proxy As String = Boolean.FalseString
        Public Passive As String = Boolean.FalseString

    End Class

    Public Class CSmbMode
        Inherits CDataObject(Of CSmbMode)

        Public Host As String = ""
        Public Folder As String = ""
        Public User As String = ""
        Public Password As String = ""

    End Class

    Public Class CBoxMode
        Inherits CDataObject(Of CBoxMode)

        Public BoxID As String = ""
        Public Name As String = ""

    End Class

    Public Class CIfaxMode
        Inherits CDataObject(Of CIfaxMode)

        Public ToInfo As String = ""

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

    ''' <summary>Whether a notification mail is sent when the job ends, and to whom.</summary>
    Public Class CNotificationMode
        Inherits CDataObject(Of CNotificationMode)

        Public Notification As String = Boolean.FalseString
        Public EmailMode As New CEmailMode

        <XmlIgnore()> _
        Public Property IsNotification() As Boolean
            Get
                Return CFlagText.IsTrue(Notification)
            End Get
            Set(ByVal value As Boolean)
                Notification = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>The numbers of the mail subject and mail text used.</summary>
    Public Class CEmailInfo
        Inherits CDataObject(Of CEmailInfo)

        Public SubjectNo As String = ""
        Public ContentsNo As String = ""

    End Class

End Namespace
