' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.CDeviceDetailInfo and its
' parts): what the device says about itself: market area, supported functions, options.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting

    ''' <summary>The device's description: general information, functions, options.</summary>
    Public Class CDeviceDetailInfo
        Inherits CDataObject(Of CDeviceDetailInfo)

        Public DeviceGeneralInfo As New DeviceDetail.CDeviceGeneralInfo
        Public SupportFunction As New DeviceDetail.CSupportFunction
        Public LoadingOption As New DeviceDetail.CLoadingOption

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.DeviceDetail

    ''' <summary>General information on the device.</summary>
    Public Class CDeviceGeneralInfo
        Inherits CDataObject(Of CDeviceGeneralInfo)

        ''' <summary>The market area: "Japan", "NorthAmerica" or "Europe" ("" until known).</summary>
        Public MarketArea As String = ""
        ''' <summary>The foolscap paper size the device offers: "None" or "Fls1" to "Fls6".</summary>
        Public FoolsCap As String = "None"

    End Class

    ''' <summary>
    ''' The functions the device supports, as "True"/"False" texts, with a Boolean IsSupport...
    ''' beside each one that callers read.
    ''' </summary>
    Public Class CSupportFunction
        Inherits CDataObject(Of CSupportFunction)

        Public CopyInfo As String = Boolean.TrueString
        Public Print As String = Boolean.TrueString
        Public Scan As String = Boolean.TrueString
        ''' <summary>Fax (line 1).</summary>
        Public Fax As String = Boolean.FalseString
        ''' <summary>The second fax line.</summary>
        Public Fax2 As String = Boolean.FalseString
        ''' <summary>A SIP adapter (SIP fax).</summary>
        Public SipAdapter As String = Boolean.FalseString
        ''' <summary>Internet fax.</summary>
        Public Ifax As String = Boolean.FalseString

        Public ReadOnly Property IsSupportPrint() As Boolean
            Get
                Return CFlag.IsTrue(Print)
            End Get
        End Property

        Public ReadOnly Property IsSupportScan() As Boolean
            Get
                Return CFlag.IsTrue(Scan)
            End Get
        End Property

        Public ReadOnly Property IsSupportFax() As Boolean
            Get
                Return CFlag.IsTrue(Fax)
            End Get
        End Property

        Public ReadOnly Property IsSupportFax2nd() As Boolean
            Get
                Return CFlag.IsTrue(Fax2)
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                Return CFlag.IsTrue(SipAdapter)
            End Get
            Set(ByVal value As Boolean)
                SipAdapter = CFlag.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                Return CFlag.IsTrue(Ifax)
            End Get
            Set(ByVal value As Boolean)
                Ifax = CFlag.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>The options fitted to the device.</summary>
    Public Class CLoadingOption
        Inherits CDataObject(Of CLoadingOption)

        Public Hdd As New CHdd

    End Class

    ''' <summary>The hard disk option.</summary>
    Public Class CHdd
        Inherits CDataObject(Of CHdd)

        ''' <summary>"True" when a hard disk is fitted.</summary>
        Public Installed As String = Boolean.FalseString

    End Class

End Namespace
