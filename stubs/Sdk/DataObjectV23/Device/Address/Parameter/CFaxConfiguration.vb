' Stand-in for the host SDK's DataObjectV23 (Device.Address.Parameter: CFaxConfiguration and its
' parts: fax line settings, i-fax capability, network fax model, fax sending options).
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

    ''' <summary>The fax settings of an entry.</summary>
    Public Class CFaxConfiguration
        Inherits CDataObject(Of CFaxConfiguration)

        Public FaxCommonMode As New CFaxCommonMode
        Public IfaxMode As New CIfaxCapabilityMode
        Public NetworkFaxMode As New CNetworkFaxMode
        Public FaxSendMode As New CFaxSendMode

    End Class

    ''' <summary>The fax line settings of a fax destination.</summary>
    Public Class CFaxCommonMode
        Inherits CDataObject(Of CFaxCommonMode)

        Public FaxCapability As String = Boolean.FalseString
        Public CommLine As New CCommLine
        Public Overseas As String = Boolean.FalseString
        Public Ecm As String = ""
        Public V34Modem As String = ""
        Public InOutSide As New CInOutSide
        Public NumberOfOriginal As String = ""
        Public Check As String = Boolean.FalseString

        <XmlIgnore()> _
        Public Property IsFaxCapability() As Boolean
            Get
                Return CFlagText.IsTrue(FaxCapability)
            End Get
            Set(ByVal value As Boolean)
                FaxCapability = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsOverseas() As Boolean
            Get
                Return CFlagText.IsTrue(Overseas)
            End Get
            Set(ByVal value As Boolean)
                Overseas = CFlagText.ToText(value)
            End Set
        End Property

        ''' <summary>Every field back to a new object's value.</summary>
        Public Sub SetDefault()
            ResetFields()
        End Sub

    End Class

    ''' <summary>The line a fax goes out on: chosen by the device (AutoInfo) or the one given.</summary>
    Public Class CCommLine
        Inherits CDataObject(Of CCommLine)

        Public AutoInfo As String = Boolean.FalseString
        ''' <summary>"None", "Line1" or "Line2".</summary>
        Public CommLine As String = "None"

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return CFlagText.IsTrue(AutoInfo)
            End Get
            Set(ByVal value As Boolean)
                AutoInfo = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    Public Class CInOutSide
        Inherits CDataObject(Of CInOutSide)

        Public Enable As String = Boolean.FalseString
        Public Side As String = ""

    End Class

    ''' <summary>The i-fax settings of a fax configuration: what the receiving machine can take.</summary>
    Public Class CIfaxCapabilityMode
        Inherits CDataObject(Of CIfaxCapabilityMode)

        Public Capability As New CCapability

    End Class

    ''' <summary>What an i-fax receiving machine can take: compressions, widths, resolutions.</summary>
    Public Class CCapability
        Inherits CDataObject(Of CCapability)

        Public IfaxCapability As String = Boolean.FalseString
        Public Compression As New CCompression
        Public PaperCapability As New CPaperCapability
        Public ResolutionCapability As New CResolutionCapability

        <XmlIgnore()> _
        Public Property IsIfaxCapability() As Boolean
            Get
                Return CFlagText.IsTrue(IfaxCapability)
            End Get
            Set(ByVal value As Boolean)
                IfaxCapability = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    Public Class CCompression
        Inherits CDataObject(Of CCompression)

        Public Mh As String = Boolean.FalseString
        Public Mr As String = Boolean.FalseString
        Public Mmr As String = Boolean.FalseString
        Public Jbig As String = Boolean.FalseString

        <XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                Return CFlagText.IsTrue(Mh)
            End Get
            Set(ByVal value As Boolean)
                Mh = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return CFlagText.IsTrue(Mr)
            End Get
            Set(ByVal value As Boolean)
                Mr = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return CFlagText.IsTrue(Mmr)
            End Get
            Set(ByVal value As Boolean)
                Mmr = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>The original widths: 1 is A4, 2 is B4, 3 is A3.</summary>
    Public Class CPaperCapability
        Inherits CDataObject(Of CPaperCapability)

        Public FaxOriginalWidth1 As String = Boolean.FalseString
        Public FaxOriginalWidth2 As String = Boolean.FalseString
        Public FaxOriginalWidth3 As String = Boolean.FalseString

        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                Return CFlagText.IsTrue(FaxOriginalWidth1)
            End Get
            Set(ByVal value As Boolean)
                FaxOriginalWidth1 = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                Return CFlagText.IsTrue(FaxOriginalWidth2)
            End Get
            Set(ByVal value As Boolean)
                FaxOriginalWidth2 = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                Return CFlagText.IsTrue(FaxOriginalWidth3)
            End Get
            Set(ByVal value As Boolean)
                FaxOriginalWidth3 = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    Public Class CResolutionCapability
        Inherits CDataObject(Of CResolutionCapability)

        Public Resol200_100 As String = Boolean.FalseString
        Public Resol200_200 As String = Boolean.FalseString
        Public Resol300_300 As String = Boolean.FalseString
        Public Resol400_400 As String = Boolean.FalseString
        Public Resol600_600 As String = Boolean.FalseString

        <XmlIgnore()> _
        Public Property IsResol200_100() As Boolean
            Get
                Return CFlagText.IsTrue(Resol200_100)
            End Get
            Set(ByVal value As Boolean)
                Resol200_100 = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsResol200_200() As Boolean
            Get
                Return CFlagText.IsTrue(Resol200_200)
            End Get
            Set(ByVal value As Boolean)
                Resol200_200 = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsResol300_300() As Boolean
            Get
                Return CFlagText.IsTrue(Resol300_300)
            End Get
            Set(ByVal value As Boolean)
                Resol300_300 = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsResol400_400() As Boolean
            Get
                Return CFlagText.IsTrue(Resol400_400)
            End Get
            Set(ByVal value As Boolean)
                Resol400_400 = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsResol600_600() As Boolean
            Get
                Return CFlagText.IsTrue(Resol600_600)
            End Get
            Set(ByVal value As Boolean)
                Resol600_600 = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>The model of the receiving machine of a network (IP address or SIP) fax.</summary>
    Public Class CNetworkFaxMode
        Inherits CDataObject(Of CNetworkFaxMode)

        ''' <summary>"Monochrome" or "Color".</summary>
        Public Model As String = Common.CEnumDefine.TargetModelType.Monochrome.ToString()

    End Class

    ''' <summary>How a program key sends a fax: quick, polling, with a password or F-code, timed.</summary>
    Public Class CFaxSendMode
        Inherits CDataObject(Of CFaxSendMode)

        Public QuickSend As String = Boolean.FalseString
        Public PollingSend As String = Boolean.FalseString
        Public PasswordSend As String = Boolean.FalseString
        Public FCode As String = Boolean.FalseString
        ''' <summary>The F-code sub-address.</summary>
        Public TxSUB As String = ""
        ''' <summary>The password, shared by password sending and F-code sending.</summary>
        Public TxPWD As String = ""
        Public Timer As New CTimer

        <XmlIgnore()> _
        Public Property IsQuickSend() As Boolean
            Get
                Return CFlagText.IsTrue(QuickSend)
            End Get
            Set(ByVal value As Boolean)
                QuickSend = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPollingSend() As Boolean
            Get
                Return CFlagText.IsTrue(PollingSend)
            End Get
            Set(ByVal value As Boolean)
                PollingSend = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPasswordSend() As Boolean
            Get
                Return CFlagText.IsTrue(PasswordSend)
            End Get
            Set(ByVal value As Boolean)
                PasswordSend = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFCode() As Boolean
            Get
                Return CFlagText.IsTrue(FCode)
            End Get
            Set(ByVal value As Boolean)
                FCode = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>Timed sending: on or off, and the time.</summary>
    Public Class CTimer
        Inherits CDataObject(Of CTimer)

        Public Enable As String = Boolean.FalseString
        Public TimeAccessValue As New CTimeAccessValue

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CFlagText.IsTrue(Enable)
            End Get
            Set(ByVal value As Boolean)
                Enable = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>A time of day, hour and minute as texts.</summary>
    Public Class CTimeAccessValue
        Inherits CDataObject(Of CTimeAccessValue)

        Public Hour As String = "0"
        Public Minute As String = "0"

    End Class

End Namespace
