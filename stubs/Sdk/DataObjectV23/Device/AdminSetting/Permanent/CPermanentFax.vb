' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Permanent.CPermanentFax, its
' parts in Permanent.Parameter, and Permanent.CNetworkFaxPermanentInf): the device's fax settings.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

    ''' <summary>
    ''' The fax settings. Every value is a text: flags "True"/"False", counts and times as numbers,
    ''' choices as the names below (DialType "Tone"/"Pulse", ReceiveType "Auto"/"Manual",
    ''' Information.Tti "Outside"/"Inside"/"Off", Rti "On"/"Off").
    ''' </summary>
    Public Class CPermanentFax
        Inherits CDataObject(Of CPermanentFax)

        Public FaxID As New CFaxID
        Public Information As New CFaxInformation
        Public CircuitParameter As New CCircuitParameter
        Public SendReceiveMode As New CSendReceiveMode
        Public Pbx As New CPbx
        Public Report As New CFaxReport
        Public FunctionInfo As New CFaxFunction
        Public Forwarding As New CForwarding
        Public DialIn As New CDialIn
        Public RemoteOn As New CRemoteOn
        Public MemoryReceive As New CMemoryReceive
        Public Resend As New CResend
        Public CloseReceive As New CCloseReceive
        Public MultiLinesSetting As New CMultiLinesSetting

    End Class

    ''' <summary>The network fax settings.</summary>
    Public Class CNetworkFaxPermanentInf
        Inherits CDataObject(Of CNetworkFaxPermanentInf)

        Public NetworkFaxSetting As New CNetworkFaxSetting

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

    ''' <summary>The device's own fax number (ID) and name.</summary>
    Public Class CFaxID
        Inherits CDataObject(Of CFaxID)

        Public ID As String = ""
        Public Name As String = ""

    End Class

    ''' <summary>Where the sender's (Tti) and receiver's (Rti) identification is printed.</summary>
    Public Class CFaxInformation
        Inherits CDataObject(Of CFaxInformation)

        Public Tti As String = "Outside"
        Public Rti As String = "Off"

    End Class

    ''' <summary>
    ''' The line settings (of line 1, and of line 2 under MultiLinesSetting). Flags have Boolean
    ''' Is... members beside them.
    ''' </summary>
    Public Class CCircuitParameter
        Inherits CDataObject(Of CCircuitParameter)

        Public DialType As String = "Tone"
        Public ReceiveType As String = "Auto"
        ''' <summary>Rings before the device answers.</summary>
        Public NumberOfReceive As String = "2"
        ''' <summary>Redial attempts.</summary>
        Public NumberOfReDial As String = "3"
        ''' <summary>Minutes between redial attempts.</summary>
        Public IntervalOfReDial As String = "3"
        ''' <summary>"True": switch between fax and telephone by itself.</summary>
        Public AutoCircuitChange As String = Boolean.FalseString
        Public OuterTelephone As New COuterTelephone
        ''' <summary>"True": an answering machine is connected.</summary>
        Public AnsweringDevice As String = Boolean.FalseString
        Public CircuitMonitorSound As New CCircuitMonitorSound

        Public ReadOnly Property IsAutoCircuitChange() As Boolean
            Get
                Return CFlag.IsTrue(AutoCircuitChange)
            End Get
        End Property

        Public ReadOnly Property IsAnsweringDevice() As Boolean
            Get
                Return CFlag.IsTrue(AnsweringDevice)
            End Get
        End Property

    End Class

    ''' <summary>The outside telephone: ring it ("True") and for how many seconds (CallTime).</summary>
    Public Class COuterTelephone
        Inherits CDataObject(Of COuterTelephone)

        Public Sound As String = Boolean.FalseString
        Public CallTime As String = "30"

        Public ReadOnly Property IsSound() As Boolean
            Get
                Return CFlag.IsTrue(Sound)
            End Get
        End Property

    End Class

    ''' <summary>The line monitor sound: on or off, and its volume.</summary>
    Public Class CCircuitMonitorSound
        Inherits CDataObject(Of CCircuitMonitorSound)

        Public Enable As String = Boolean.TrueString
        Public Volume As String = "16"

        Public ReadOnly Property IsEnable() As Boolean
            Get
                Return CFlag.IsTrue(Enable)
            End Get
        End Property

    End Class

    ''' <summary>How faxes are sent, received and printed.</summary>
    Public Class CSendReceiveMode
        Inherits CDataObject(Of CSendReceiveMode)

        ''' <summary>"Memory" or "Direct".</summary>
        Public SendMode As String = "Memory"
        ''' <summary>"Auto" or "Memory".</summary>
        Public ReceiveMode As String = "Auto"
        Public OutputTray As String = "Auto"
        Public PowerSave As String = Boolean.FalseString
        Public InchPaper As String = Boolean.FalseString
        Public PaperSelect As New CPaperSelect
        Public MinimumMagnification As String = Boolean.TrueString
        Public PageSplit As String = Boolean.FalseString
        Public FeedTray As String = "Auto"
        Public DeleteAfterPolling As String = Boolean.TrueString
        Public Copies As String = "1"
        Public Refuse As String = Boolean.FalseString
        Public DuplexPrint As String = Boolean.FalseString
        Public BoxError As New CBoxError
        Public AddressCheckDisplay As String = Boolean.FalseString
        Public ProhibitMultiSend As String = Boolean.FalseString

    End Class

    ''' <summary>The paper for received faxes: Type "Auto" or "Fixed", and the size.</summary>
    Public Class CPaperSelect
        Inherits CDataObject(Of CPaperSelect)

        Public Type As String = "Auto"
        Public SizeCode As String = "A4"

    End Class

    ''' <summary>What to do with a fax for a box that can't take it: "Print" or "Refuse".</summary>
    Public Class CBoxError
        Inherits CDataObject(Of CBoxError)

        Public Over4Digit As String = "Print"
        Public UnregisteredBox As String = "Print"

    End Class

    ''' <summary>The private branch exchange: on or off, and its outside-line access code.</summary>
    Public Class CPbx
        Inherits CDataObject(Of CPbx)

        Public Enable As String = Boolean.FalseString
        Public OutlineAccessCode As String = ""

    End Class

    ''' <summary>Which fax reports the device prints ("True"/"False" each).</summary>
    Public Class CFaxReport
        Inherits CDataObject(Of CFaxReport)

        Public CommunicationList As String = Boolean.TrueString
        Public Result As String = Boolean.FalseString
        Public Sequential As String = Boolean.FalseString
        Public TimerReserve As String = Boolean.FalseString
        Public Confidential As String = Boolean.FalseString
        Public Board As String = Boolean.FalseString
        Public RelayResult As String = Boolean.FalseString
        Public RelayAccept As String = Boolean.FalseString
        Public PcFaxError As String = Boolean.FalseString
        Public Broadcast As String = Boolean.FalseString
        Public ShowSendResult As String = Boolean.FalseString

    End Class

    ''' <summary>Fax functions: F-code, number and name display, binding side ("Left"/"Right"/"Top").</summary>
    Public Class CFaxFunction
        Inherits CDataObject(Of CFaxFunction)

        Public FCode As String = Boolean.FalseString
        Public NumberDisplay As String = Boolean.FalseString
        Public NameDisplay As String = Boolean.FalseString
        Public Bind As String = "Left"

    End Class

    ''' <summary>Forwarding of received faxes: line, destination, condition ("Off", "Always", "Error").</summary>
    Public Class CForwarding
        Inherits CDataObject(Of CForwarding)

        Public LineType As String = "Line1"
        Public ToInfo As String = ""
        Public Condition As String = "Off"

    End Class

    ''' <summary>Dial-in: on or off, and the numbers for fax, telephone and PC fax.</summary>
    Public Class CDialIn
        Inherits CDataObject(Of CDialIn)

        Public Enable As String = Boolean.FalseString
        Public FaxNo As String = ""
        Public TelNo As String = ""
        Public PcFaxNo As String = ""

    End Class

    ''' <summary>Remote reception: on or off, and the number to dial.</summary>
    Public Class CRemoteOn
        Inherits CDataObject(Of CRemoteOn)

        Public Enable As String = Boolean.FalseString
        Public No As String = ""

    End Class

    ''' <summary>Memory reception: on or off.</summary>
    Public Class CMemoryReceive
        Inherits CDataObject(Of CMemoryReceive)

        Public ReceiveOn As String = Boolean.FalseString

    End Class

    ''' <summary>Resending: on or off, and how many hours failed faxes are kept.</summary>
    Public Class CResend
        Inherits CDataObject(Of CResend)

        Public Enable As String = Boolean.FalseString
        Public KeepTime As String = "24"

    End Class

    ''' <summary>Closed reception: on or off, and its password.</summary>
    Public Class CCloseReceive
        Inherits CDataObject(Of CCloseReceive)

        Public CloseOn As String = Boolean.FalseString
        Public Password As String = ""

    End Class

    ''' <summary>The second line: its line settings, functions and use (Line2Setting "SendReceive", "Send", "Receive").</summary>
    Public Class CMultiLinesSetting
        Inherits CDataObject(Of CMultiLinesSetting)

        Public CircuitParameter As New CCircuitParameter
        Public MultiLinesFunction As New CMultiLinesFunction
        Public LineSetting As New CLineSetting

    End Class

    ''' <summary>Functions of the second line.</summary>
    Public Class CMultiLinesFunction
        Inherits CDataObject(Of CMultiLinesFunction)

        Public PcFaxSetting As String = Boolean.FalseString
        Public NumberDisplay As String = Boolean.FalseString
        Public NameDisplay As String = Boolean.FalseString

    End Class

    ''' <summary>The use of the second line.</summary>
    Public Class CLineSetting
        Inherits CDataObject(Of CLineSetting)

        Public Line2Setting As String = "SendReceive"

    End Class

    ''' <summary>The network fax type: TypeInfo "None", "SipFax" or "IPAddressFax".</summary>
    Public Class CNetworkFaxSetting
        Inherits CDataObject(Of CNetworkFaxSetting)

        Public TypeInfo As String = "None"

        Public ReadOnly Property IsFaxTypeSipFax() As Boolean
            Get
                Return TypeInfo = "SipFax"
            End Get
        End Property

    End Class

End Namespace
