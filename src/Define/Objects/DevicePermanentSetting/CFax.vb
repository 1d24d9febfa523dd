Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DevicePermanentSetting

    ''' <summary>Definition tree of the permanent fax settings (AdminSetting.Permanent.CPermanentFax), read by Define.Valid.DevicePermanentSetting.Fax and the fax setting view.</summary>
    Public Class CFax
        ''' <summary>
        ''' Each group below is built with New, so any path into the tree, however deep, reaches a
        ''' CDefineItem. Items the definitions file leaves out carry no constraint.
        ''' </summary>
        Public FaxID As New CFaxID
        Public Information As New CInformation
        Public CircuitParameter As New CCircuitParameter
        Public SendReceiveMode As New CSendReceiveMode
        Public Pbx As New CPbx
        Public Report As New CReport
        Public FunctionInfo As New CFunctionInfo
        Public Forwarding As New CForwarding
        Public DialIn As New CDialIn
        Public RemoteOn As New CRemoteOn
        Public MemoryReceive As New CMemoryReceive
        Public Resend As New CResend
        Public CloseReceive As New CCloseReceive
        Public MultiLinesSetting As New CMultiLinesSetting

        Public Class CFaxID
            Public ID As New CDefineItem
            Public Name As New CDefineItem
        End Class

        Public Class CInformation
            Public Tti As New CDefineItem
            Public Rti As New CDefineItem
        End Class

        ''' <summary>
        ''' Two members of CCircuitParameter, OuterTelephone and CircuitMonitorSound, are nested
        ''' classes rather than CDefineItems, and each holds its own pair of items.
        ''' </summary>
        Public Class CCircuitParameter
            Public DialType As New CDefineItem
            Public ReceiveType As New CDefineItem
            Public NumberOfReceive As New CDefineItem
            Public NumberOfReDial As New CDefineItem
            Public IntervalOfReDial As New CDefineItem
            Public AutoCircuitChange As New CDefineItem
            Public OuterTelephone As New COuterTelephone
            Public AnsweringDevice As New CDefineItem
            Public CircuitMonitorSound As New CCircuitMonitorSound

            Public Class COuterTelephone
                Public Sound As New CDefineItem
                Public CallTime As New CDefineItem
            End Class

            Public Class CCircuitMonitorSound
                Public Enable As New CDefineItem
                Public Volume As New CDefineItem
            End Class
        End Class

        ''' <summary>
        ''' CSendReceiveMode mixes plain items with two nested groups, PaperSelect and BoxError,
        ''' each holding two separate CDefineItems.
        ''' </summary>
        Public Class CSendReceiveMode
            Public SendMode As New CDefineItem
            Public ReceiveMode As New CDefineItem
            Public OutputTray As New CDefineItem
            Public PowerSave As New CDefineItem
            Public InchPaper As New CDefineItem
            Public PaperSelect As New CPaperSelect
            Public MinimumMagnification As New CDefineItem
            Public PageSplit As New CDefineItem
            Public FeedTray As New CDefineItem
            Public DeleteAfterPolling As New CDefineItem
            Public Copies As New CDefineItem
            Public Refuse As New CDefineItem
            Public DuplexPrint As New CDefineItem
            Public BoxError As New CBoxError
            Public AddressCheckDisplay As New CDefineItem
            Public ProhibitMultiSend As New CDefineItem

            Public Class CPaperSelect
                Public TypeInfo As New CDefineItem
                Public SizeCode As New CDefineItem
            End Class

            Public Class CBoxError
                Public Over4Digit As New CDefineItem
                Public UnregisteredBox As New CDefineItem
            End Class
        End Class

        Public Class CPbx
            Public Enable As New CDefineItem
            Public OutlineAccessCode As New CDefineItem
        End Class

        Public Class CReport
            Public CommunicationList As New CDefineItem
            Public Result As New CDefineItem
            Public Sequential As New CDefineItem
            Public TimerReserve As New CDefineItem
            Public Confidential As New CDefineItem
            Public Board As New CDefineItem
            Public RelayResult As New CDefineItem
            Public RelayAccept As New CDefineItem
            Public PcFaxError As New CDefineItem
            Public Broadcast As New CDefineItem
            Public ShowSendResult As New CDefineItem
        End Class

        Public Class CFunctionInfo
            Public FCode As New CDefineItem
            Public NumberDisplay As New CDefineItem
            Public NameDisplay As New CDefineItem
            Public Bind As New CDefineItem
        End Class

        Public Class CForwarding
            Public LineType As New CDefineItem
            Public ToInfo As New CDefineItem
            Public Condition As New CDefineItem
        End Class

        ''' <summary>
        ''' CDialIn holds an Enable item beside three number items, FaxNo, TelNo and PcFaxNo, and
        ''' each of these can carry its own constraints.
        ''' </summary>
        Public Class CDialIn
            Public Enable As New CDefineItem
            Public FaxNo As New CDefineItem
            Public TelNo As New CDefineItem
            Public PcFaxNo As New CDefineItem
        End Class

        Public Class CRemoteOn
            Public Enable As New CDefineItem
            Public No As New CDefineItem
        End Class

        Public Class CMemoryReceive
            Public ReceiveOn As New CDefineItem
        End Class

        ''' <summary>
        ''' KeepTime is its own item beside Enable, so a numeric range for it sits in its own Min
        ''' and Max text.
        ''' </summary>
        Public Class CResend
            Public Enable As New CDefineItem
            Public KeepTime As New CDefineItem
        End Class

        Public Class CCloseReceive
            Public CloseOn As New CDefineItem
            Public Password As New CDefineItem
        End Class

        ''' <summary>
        ''' CMultiLinesSetting declares its own CCircuitParameter and CFunctionInfo. Inside it,
        ''' those names resolve to the nested types, which hold fewer members than the outer CFax
        ''' types of the same name.
        ''' </summary>
        Public Class CMultiLinesSetting
            ''' <summary>
            ''' This CircuitParameter is a CMultiLinesSetting.CCircuitParameter, with DialType,
            ''' NumberOfReceive and a CircuitMonitorSound that has only Enable. Its items are
            ''' separate from the main line's and can carry different constraints.
            ''' </summary>
            Public CircuitParameter As New CCircuitParameter
            ''' <summary>
            ''' Likewise, this is a CMultiLinesSetting.CFunctionInfo. Its PcFaxSetting,
            ''' NumberDisplay and NameDisplay are separate items from those of the main
            ''' FunctionInfo.
            ''' </summary>
            Public FunctionInfo As New CFunctionInfo
            Public LineSetting As New CLineSetting

            Public Class CCircuitParameter
                Public DialType As New CDefineItem
                Public NumberOfReceive As New CDefineItem
                Public CircuitMonitorSound As New CCircuitMonitorSound

                ''' <summary>
                ''' Unlike the outer CCircuitMonitorSound, this one has no Volume item.
                ''' </summary>
                Public Class CCircuitMonitorSound
                    Public Enable As New CDefineItem
                End Class
            End Class

            Public Class CFunctionInfo
                Public PcFaxSetting As New CDefineItem
                Public NumberDisplay As New CDefineItem
                Public NameDisplay As New CDefineItem
            End Class

            Public Class CLineSetting
                Public Line2Setting As New CDefineItem
            End Class
        End Class
    End Class

End Namespace
