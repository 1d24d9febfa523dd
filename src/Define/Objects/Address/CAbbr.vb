Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Address.Parameter.Abbr

Namespace Define.Objects.Address

    ''' <summary>
    ''' Definition tree of a speed-dial entry (DataObjectV23 Address.CAbbr), read by
    ''' Define.Valid.Address.Abbr and the address panels.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Every member is created with New as the object is built, so a path such as
        ''' SendConfiguration.AddressInfo.FtpServerMode.PortNo can be walked without a null check.
        ''' Each CAbbr owns its own set of items, and Constant.Fixed.ABBR names them by path.
        ''' </summary>
        Public AbbrNo As New CDefineItem
        Public Name As New CDefineItem
        Public SearchKey As New CDefineItem
        Public WellUse As New CDefineItem
        ''' <summary>
        ''' SendConfiguration uses the Abbr.CSendConfiguration type that CProgramKey also holds, so
        ''' changing that type changes both trees.
        ''' </summary>
        Public SendConfiguration As New CSendConfiguration
        Public FaxConfiguration As New CFaxConfiguration
    End Class

End Namespace

Namespace Define.Objects.Address.Parameter.Abbr

    ''' <summary>Where and how an entry sends (shared by speed dials and program keys).</summary>
    Public Class CSendConfiguration
        Public SendGroup As New CDefineItem
        ''' <summary>
        ''' NotificationMode and AddressInfo each hold their own CEmailMode instance, so every entry
        ''' carries two separate ToInfo items.
        ''' </summary>
        Public NotificationMode As New CNotificationMode
        Public EmailInfo As New CEmailInfo
        Public AddressInfo As New CAddressInfo
    End Class

    Public Class CNotificationMode
        Public Notification As New CDefineItem
        Public EmailMode As New CEmailMode
    End Class

    Public Class CEmailInfo
        Public SubjectNo As New CDefineItem
        Public ContentsNo As New CDefineItem
    End Class

    ''' <summary>The destination: the send mode and the address of each mode.</summary>
    Public Class CAddressInfo
        ''' <summary>
        ''' SendMode sits beside one object per destination kind. All of these objects are created
        ''' at construction, whichever mode a value selects.
        ''' </summary>
        Public SendMode As New CDefineItem
        Public AbbrNo As New CDefineItem
        Public GroupAbbrNo As New CDefineItem
        Public EmailMode As New CEmailMode
        Public FtpServerMode As New CFtpServerMode
        Public SmbMode As New CSmbMode
        Public BoxMode As New CBoxMode
        Public FaxMode As New CFaxMode
        Public IfaxMode As New CIfaxMode
        Public SipFaxMode As New CSipFaxMode
        Public IPAddressFaxMode As New CIPAddressFaxMode
    End Class

    Public Class CEmailMode
        Public ToInfo As New CDefineItem
    End Class

    Public Class CFtpServerMode
        Public Address As New CDefineItem
        Public Folder As New CDefineItem
        Public PortNo As New CDefineItem
        Public Anonymous As New CDefineItem
        Public User As New CDefineItem
        Public Password As New CDefineItem
        Public Proxy As New CDefineItem
        Public Passive As New CDefineItem
    End Class

    Public Class CSmbMode
        Public Host As New CDefineItem
        Public User As New CDefineItem
        Public Password As New CDefineItem
        Public Folder As New CDefineItem
    End Class

    Public Class CBoxMode
        Public Name As New CDefineItem
        Public BoxID As New CDefineItem
    End Class

    Public Class CFaxMode
        Public PhoneNumber As New CDefineItem
    End Class

    Public Class CIfaxMode
        Public ToInfo As New CDefineItem
    End Class

    Public Class CSipFaxMode
        Public PhoneNumber As New CDefineItem
    End Class

    Public Class CIPAddressFaxMode
        Public Host As New CDefineItem
        Public PortNo As New CDefineItem
    End Class

    ''' <summary>The fax line settings and the internet-fax capabilities of an entry.</summary>
    Public Class CFaxConfiguration
        Public FaxCommonMode As New CFaxCommonMode
        ''' <summary>
        ''' IfaxMode here is CIfaxCapabilityMode, which holds the capability flags. It is a
        ''' different type from the destination CIfaxMode on CAddressInfo, even though both fields
        ''' are named IfaxMode.
        ''' </summary>
        Public IfaxMode As New CIfaxCapabilityMode
    End Class

    ''' <summary>
    ''' CFaxCommonMode is also held by ProgramKey.CFaxConfiguration, so a change to its members
    ''' reaches the program-key tree too.
    ''' </summary>
    Public Class CFaxCommonMode
        Public FaxCapability As New CDefineItem
        Public CommLine As New CCommLine
        Public Overseas As New CDefineItem
        Public Ecm As New CDefineItem
        Public V34Modem As New CDefineItem
        Public InOutSide As New CInOutSide
        Public NumberOfOriginal As New CDefineItem
        Public Check As New CDefineItem
    End Class

    Public Class CCommLine
        Public AutoInfo As New CDefineItem
        Public Line As New CDefineItem
    End Class

    Public Class CInOutSide
        Public Enable As New CDefineItem
        Public Side As New CDefineItem
    End Class

    ''' <summary>FaxConfiguration.IfaxMode (the receiver's internet-fax capabilities).</summary>
    Public Class CIfaxCapabilityMode
        Public Capability As New CCapability
    End Class

    Public Class CCapability
        Public IfaxCapability As New CDefineItem
        Public ResolutionCapability As New CResolutionCapability
        Public PaperCapability As New CPaperCapability
        Public Compression As New CCompression
    End Class

    Public Class CResolutionCapability
        Public Resol200_100 As New CDefineItem
        Public Resol200_200 As New CDefineItem
        Public Resol300_300 As New CDefineItem
        Public Resol400_400 As New CDefineItem
        Public Resol600_600 As New CDefineItem
    End Class

    Public Class CPaperCapability
        Public FaxOriginalWidth1 As New CDefineItem
        Public FaxOriginalWidth2 As New CDefineItem
        Public FaxOriginalWidth3 As New CDefineItem
    End Class

    Public Class CCompression
        Public Mh As New CDefineItem
        Public Mr As New CDefineItem
        Public Mmr As New CDefineItem
        Public Jbig As New CDefineItem
    End Class

End Namespace
