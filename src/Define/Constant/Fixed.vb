Namespace Define.Constant

    ''' <summary>
    ''' Fixed values of the validation layer. A module, so that its enums are also reached
    ''' unqualified (ERR_STATUS, ADMIN ...) where Define.Constant is imported.
    ''' The item ids of each enum are the underscore-joined paths of the definition tree
    ''' (Define.Objects.*), e.g. Dns_ServerList_Server_IpAddress.
    ''' </summary>
    Public Module Fixed

#Region "エラー状態"
        ''' <summary>Why a value failed its definition item (see CommonCheck.chkDefineItem).</summary>
        Public Enum ERR_STATUS
            ''' <summary>A required value is empty.</summary>
            Necessary
            ''' <summary>The value is not of the defined type (e.g. not True/False).</summary>
            Type
            ''' <summary>The value is not a whole number.</summary>
            Numeric
            ''' <summary>The value is shorter than MinLength.</summary>
            MinLength
            ''' <summary>The value is longer than MaxLength.</summary>
            MaxLength
            ''' <summary>The value is below Min.</summary>
            MinValue
            ''' <summary>The value is above Max.</summary>
            MaxValue
            ''' <summary>The value is not one of EnumValue.</summary>
            EnumValue
            ''' <summary>The value holds characters FormatPattern does not allow.</summary>
            FormatPattern
            ''' <summary>Anything else.</summary>
            System
        End Enum
#End Region

#Region "アドレス"
        ''' <summary>
        ''' Item ids for one speed-dial entry, each naming a leaf of the Objects.Address.CAbbr tree
        ''' by its path. For example, SendConfiguration.AddressInfo.FtpServerMode.PortNo becomes
        ''' SendConfiguration_AddressInfo_FtpServerMode_PortNo. Members take 0, 1, 2 ... in
        ''' declaration order, so AbbrNo is 0 and Name is 1. Inserting an item renumbers every later
        ''' one, so any code that keeps these ids as numbers must change with it. ErrorListItem has
        ''' no ErrorItem_ field of this type.
        ''' </summary>
        Public Enum ABBR
            AbbrNo
            Name
            SearchKey
            WellUse
            ''' <summary>
            ''' The SendConfiguration ids start here. CProgramKey holds the same
            ''' Abbr.CSendConfiguration type, so PROGRAM_KEY spells these ids the same way from
            ''' SendGroup through SendConfiguration_AddressInfo_GroupAbbrNo.
            ''' </summary>
            SendConfiguration_SendGroup
            SendConfiguration_NotificationMode_Notification
            ''' <summary>
            ''' NotificationMode_EmailMode_ToInfo and AddressInfo_EmailMode_ToInfo name two separate
            ''' CEmailMode instances of one type, and only the middle path segment tells them apart.
            ''' </summary>
            SendConfiguration_NotificationMode_EmailMode_ToInfo
            SendConfiguration_EmailInfo_SubjectNo
            SendConfiguration_EmailInfo_ContentsNo
            ''' <summary>
            ''' SendMode sits beside the mode-specific ids that follow (FtpServerMode, SmbMode,
            ''' BoxMode, FaxMode, IfaxMode ...). Each of those belongs to one member object of
            ''' CAddressInfo.
            ''' </summary>
            SendConfiguration_AddressInfo_SendMode
            SendConfiguration_AddressInfo_EmailMode_ToInfo
            SendConfiguration_AddressInfo_FtpServerMode_Address
            SendConfiguration_AddressInfo_FtpServerMode_Folder
            SendConfiguration_AddressInfo_FtpServerMode_PortNo
            SendConfiguration_AddressInfo_FtpServerMode_Anonymous
            SendConfiguration_AddressInfo_FtpServerMode_User
            SendConfiguration_AddressInfo_FtpServerMode_Password
            SendConfiguration_AddressInfo_FtpServerMode_Proxy
            SendConfiguration_AddressInfo_FtpServerMode_Passive
            SendConfiguration_AddressInfo_SmbMode_Host
            SendConfiguration_AddressInfo_SmbMode_User
            SendConfiguration_AddressInfo_SmbMode_Password
            SendConfiguration_AddressInfo_SmbMode_Folder
            SendConfiguration_AddressInfo_BoxMode_Name
            SendConfiguration_AddressInfo_BoxMode_BoxID
            SendConfiguration_AddressInfo_FaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IfaxMode_ToInfo
            ''' <summary>
            ''' AbbrNo and GroupAbbrNo reappear here under SendConfiguration_AddressInfo. The full
            ''' path, not the leaf name, separates them from the top-level AbbrNo.
            ''' </summary>
            SendConfiguration_AddressInfo_AbbrNo
            SendConfiguration_AddressInfo_GroupAbbrNo
            SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IpAddressFaxMode_Address
            SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
            ''' <summary>
            ''' The FaxConfiguration ids come next: FaxCommonMode items first, then the IfaxMode
            ''' capability flags. The capability flags come from CIfaxCapabilityMode, not from the
            ''' destination CIfaxMode behind SendConfiguration_AddressInfo_IfaxMode_ToInfo.
            ''' </summary>
            FaxConfiguration_FaxCommonMode_FaxCapability
            ''' <summary>
            ''' CommLine and InOutSide are nested objects in CFaxCommonMode, so their items get an
            ''' extra path segment, as in CommLine_AutoInfo and InOutSide_Side.
            ''' </summary>
            FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
            FaxConfiguration_FaxCommonMode_CommLine_Line
            FaxConfiguration_FaxCommonMode_Overseas
            FaxConfiguration_FaxCommonMode_Ecm
            FaxConfiguration_FaxCommonMode_V34Modem
            FaxConfiguration_FaxCommonMode_InOutSide_Enable
            FaxConfiguration_FaxCommonMode_InOutSide_Side
            FaxConfiguration_FaxCommonMode_NumberOfOriginal
            FaxConfiguration_FaxCommonMode_Check
            ''' <summary>
            ''' Capability ids run four levels below FaxConfiguration: IfaxMode, then Capability,
            ''' then ResolutionCapability, PaperCapability or Compression, then the single flag.
            ''' </summary>
            FaxConfiguration_IfaxMode_Capability_IfaxCapability
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthB4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA3
            FaxConfiguration_IfaxMode_Capability_Compression_Mh
            FaxConfiguration_IfaxMode_Capability_Compression_Mr
            FaxConfiguration_IfaxMode_Capability_Compression_Mmr
            FaxConfiguration_IfaxMode_Capability_Compression_Jbig
        End Enum

        ''' <summary>
        ''' Item ids of the Objects.Address.CGroupAbbr tree. AbbrNoList_ArraySize names the
        ''' list-length item, and AbbrNoList_AbbrNo names the item every member number is measured
        ''' against. A list position is not part of the id; ErrorListItem keeps it apart in the
        ''' zero-based ErrorArrayPoint. ErrorListItem has no ErrorItem_ field of this type.
        ''' </summary>
        Public Enum GROUP_ABBR
            GroupAbbrNo
            Name
            SendGroup
            AbbrNoList_ArraySize
            AbbrNoList_AbbrNo
        End Enum

        ''' <summary>
        ''' Item ids of the Objects.Address.CProgramKey tree and the type of
        ''' ErrorListItem.ErrorItem_PROGRAM_KEY. The names often match ABBR, but the two enums are
        ''' separate types with their own numbering. PROGRAM_KEY.Name is 0 while ABBR.Name is 1, so
        ''' the two must never be compared or mixed as integers.
        ''' </summary>
        Public Enum PROGRAM_KEY
            Name
            SendConfiguration_SendGroup
            SendConfiguration_NotificationMode_Notification
            SendConfiguration_NotificationMode_EmailMode_ToInfo
            SendConfiguration_EmailInfo_SubjectNo
            SendConfiguration_EmailInfo_ContentsNo
            SendConfiguration_AddressInfo_SendMode
            SendConfiguration_AddressInfo_EmailMode_ToInfo
            SendConfiguration_AddressInfo_FtpServerMode_Address
            SendConfiguration_AddressInfo_FtpServerMode_Folder
            SendConfiguration_AddressInfo_FtpServerMode_PortNo
            SendConfiguration_AddressInfo_FtpServerMode_Anonymous
            SendConfiguration_AddressInfo_FtpServerMode_User
            SendConfiguration_AddressInfo_FtpServerMode_Password
            SendConfiguration_AddressInfo_FtpServerMode_Proxy
            SendConfiguration_AddressInfo_FtpServerMode_Passive
            SendConfiguration_AddressInfo_SmbMode_Host
            SendConfiguration_AddressInfo_SmbMode_User
            SendConfiguration_AddressInfo_SmbMode_Password
            SendConfiguration_AddressInfo_SmbMode_Folder
            SendConfiguration_AddressInfo_BoxMode_Name
            SendConfiguration_AddressInfo_BoxMode_BoxID
            SendConfiguration_AddressInfo_FaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IfaxMode_ToInfo
            SendConfiguration_AddressInfo_AbbrNo
            SendConfiguration_AddressInfo_GroupAbbrNo
            SendConfiguration_AddressInfo_Sipfax_TellNo
            SendConfiguration_AddressInfo_IpAdrfax_Host
            SendConfiguration_AddressInfo_IpAdrfax_PortNo
            ''' <summary>
            ''' Only these five FaxCommonMode items have ids here. The Abbr.CFaxCommonMode object
            ''' that CProgramKey holds also has CommLine, InOutSide and NumberOfOriginal.
            ''' </summary>
            FaxConfiguration_FaxCommonMode_FaxCapability
            FaxConfiguration_FaxCommonMode_Overseas
            FaxConfiguration_FaxCommonMode_Ecm
            FaxConfiguration_FaxCommonMode_V34Modem
            FaxConfiguration_FaxCommonMode_Check
            ''' <summary>
            ''' FaxSendMode items come from ProgramKey.CFaxSendMode. Timer nests TimeAccessValue,
            ''' which gives the five-segment ids Timer_TimeAccessValue_Hour and
            ''' Timer_TimeAccessValue_Minute.
            ''' </summary>
            FaxConfiguration_FaxSendMode_QuickSend
            FaxConfiguration_FaxSendMode_PollingSend
            FaxConfiguration_FaxSendMode_PasswordSend
            FaxConfiguration_FaxSendMode_FCode
            FaxConfiguration_FaxSendMode_TxSUB
            FaxConfiguration_FaxSendMode_TxPWD
            FaxConfiguration_FaxSendMode_Timer_Enable
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Hour
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Minute
            ''' <summary>
            ''' ScanConfiguration ids. The X/Y pairs under OriginalSize_Dimension and Zoom_XYZoom
            ''' both come from the shared CXYValue type, with one instance each.
            ''' </summary>
            ScanConfiguration_FileFormat
            ScanConfiguration_OutputPageMode
            ScanConfiguration_OriginalImage_Type
            ScanConfiguration_OriginalSize_AutoInfo
            ScanConfiguration_OriginalSize_SizeCode
            ScanConfiguration_OriginalSize_FeedDirection
            ScanConfiguration_OriginalSize_Dimension_X
            ScanConfiguration_OriginalSize_Dimension_Y
            ScanConfiguration_Resolution_Type
            ScanConfiguration_Resolution_Dpi_X
            ScanConfiguration_Resolution_Dpi_Y
            ScanConfiguration_Zoom_AutoInfo
            ScanConfiguration_Zoom_XYZoom_X
            ScanConfiguration_Zoom_XYZoom_Y
            ScanConfiguration_DuplexMode
            ScanConfiguration_CoverAndDuplex
            ScanConfiguration_OriginalOrientation_Direction
            ScanConfiguration_FullRangeImage
            ScanConfiguration_Bind_AutoInfo
            ScanConfiguration_Bind_Direction
            ScanConfiguration_Bind_Value
            ScanConfiguration_SpecialOriginModeType
            ScanConfiguration_Thick
            ''' <summary>
            ''' BookCopy_Bind is a single item of CBookCopy. It is distinct from the Bind_AutoInfo
            ''' and Bind_Direction items of the CBind object above.
            ''' </summary>
            ScanConfiguration_BookCopy_Enable
            ScanConfiguration_BookCopy_BookCopyType
            ScanConfiguration_BookCopy_Bind
            ScanConfiguration_DividedReading
            ScanConfiguration_NegPosReverse
            ScanConfiguration_NoImageAreaErase
            ScanConfiguration_DoneStamp
            ScanConfiguration_OriginalErase_FrameErase
            ScanConfiguration_OriginalErase_Top
            ScanConfiguration_OriginalErase_Bottom
            ScanConfiguration_OriginalErase_Left
            ScanConfiguration_OriginalErase_Right
            ScanConfiguration_OriginalErase_Center
            ''' <summary>
            ''' The JobCommonConfiguration ids name items of the CColorInfo, CImageAdjust and
            ''' CJobInfo objects of CJobCommonConfiguration.
            ''' </summary>
            JobCommonConfiguration_ColorInfo_AutoInfo
            JobCommonConfiguration_ColorInfo_Mode
            JobCommonConfiguration_ImageAdjust_Density
            JobCommonConfiguration_ImageAdjust_AutoExpo
            JobCommonConfiguration_ImageAdjust_BackGroundDensity
            JobCommonConfiguration_ImageAdjust_Brightness
            JobCommonConfiguration_JobInfo_JobName
        End Enum
#End Region

#Region "スキャン設定（件名・本文・プレフィックス・サフィックス）"
        ''' <summary>
        ''' Item ids for the subject, body, prefix and suffix lists. Each list has an ArraySize id
        ''' for its length and one id for the per-entry text, for example
        ''' SubjectInfoList_SubjectInfo_SubjectTitle. The entry position is not part of the id.
        ''' ErrorListItem has no ErrorItem_ field of this type.
        ''' </summary>
        Public Enum SCAN
            SubjectInfoList_ArraySize
            SubjectInfoList_SubjectInfo_SubjectTitle
            ContentInfoList_ArraySize
            ContentInfoList_ContentInfo_Content
            PrefixInfoList_ArraySize
            PrefixInfoList_PrefixInfo_Prefix
            SuffixInfoList_ArraySize
            SuffixInfoList_SuffixInfo_Suffix
        End Enum
#End Region

#Region "認証"
        ''' <summary>
        ''' Item ids of the Objects.Auth.CAuthSetting tree, covering AuthMode (including
        ''' ServerSetting.NtlmDomain), TrackMode and CommonMode. ErrorListItem has no ErrorItem_
        ''' field of this type.
        ''' </summary>
        Public Enum AUTH_SETTING
            AuthMode_AuthType
            AuthMode_AssignedAuthUser
            AuthMode_ListOn
            AuthMode_PublicUser
            AuthMode_ServerSetting_NtlmDomain
            TrackMode_TrackType
            CommonMode_NoAuthPrintOn
        End Enum

        ''' <summary>
        ''' Item ids of a tracking account. The three *_Limit ids have the same path shape as in
        ''' AUTH_USER_SETTING, but each enum numbers them on its own: TotalPrint_Limit is 2 here and
        ''' 4 there.
        ''' </summary>
        Public Enum TRACK_SETTING
            TrackName
            TrackPassword
            TotalPrint_Limit
            ColorPrint_Limit
            BwPrint_Limit
        End Enum

        ''' <summary>
        ''' Item ids of the Objects.Auth.CAuthUserSetting tree. By the module's path rule,
        ''' TotalPrint_Limit, ColorPrint_Limit and BwPrint_Limit name a Limit item under TotalPrint,
        ''' ColorPrint and BwPrint. ErrorListItem has no ErrorItem_ field of this type.
        ''' </summary>
        Public Enum AUTH_USER_SETTING
            UserName
            Password
            Address
            TrackName
            TotalPrint_Limit
            ColorPrint_Limit
            BwPrint_Limit
        End Enum

        ''' <summary>
        ''' Item ids of the Objects.Auth.CAuthCounter tree. Each of the four counter lists
        ''' contributes ArraySize, CounterType and Count ids, and TotalSizeCounterList contributes
        ''' ArraySize, SizeCode and Count. The tree uses one CCounterList type for all four lists,
        ''' so the middle segment (TotalCounter, CopyCounter ...) is what separates their ids.
        ''' ErrorListItem has no ErrorItem_ field of this type.
        ''' </summary>
        Public Enum AUTH_COUNTER
            AuthNo
            UserType
            TotalCounterList_ArraySize
            TotalCounterList_TotalCounter_CounterType
            TotalCounterList_TotalCounter_Count
            CopyCounterList_ArraySize
            CopyCounterList_CopyCounter_CounterType
            CopyCounterList_CopyCounter_Count
            PrintCounterList_ArraySize
            PrintCounterList_PrintCounter_CounterType
            PrintCounterList_PrintCounter_Count
            ScanFaxCounterList_ArraySize
            ScanFaxCounterList_ScanFaxCounter_CounterType
            ScanFaxCounterList_ScanFaxCounter_Count
            TotalSizeCounterList_ArraySize
            TotalSizeCounterList_SizeCounter_SizeCode
            TotalSizeCounterList_SizeCounter_Count
        End Enum
#End Region

#Region "ネットワーク"
        ''' <summary>
        ''' Item ids of the TCP/IP settings and the type of ErrorListItem.ErrorItem_TCPIP_GENERAL.
        ''' There are three lists (AutoConfigList, DnsSearchDomainList and ServerList), each with an
        ''' ArraySize id plus per-entry ids. A failing entry's position goes separately into the
        ''' zero-based ErrorArrayPoint, so a bad second DNS server gives
        ''' Dns_ServerList_Server_IpAddress with position 1.
        ''' </summary>
        Public Enum TCPIP_GENERAL
            Enable
            Address_IpDefinitionMethod
            Address_AutoConfigList_ArraySize
            Address_AutoConfigList_AutoConfig_Index
            Address_AutoConfigList_AutoConfig_Enable
            Address_IpAddress
            Address_Subnetmask
            Address_Gateway
            Dns_HostName
            Dns_DomainName
            Dns_DnsDomainAutoObtain
            Dns_DnsServerAutoObtain
            Dns_DynamicDnsSetting
            Dns_DnsSearchDomainList_ArraySize
            Dns_DnsSearchDomainList_DnsSearchDomain_DomainName
            Dns_ServerList_ArraySize
            Dns_ServerList_Server_Priority
            Dns_ServerList_Server_IpAddress
        End Enum

        ''' <summary>
        ''' Item ids of the TCP socket settings and the type of ErrorListItem.ErrorItem_TCP_SOCKET.
        ''' PortNo, SslPortNo and AsciiModePortNo are three separate ids.
        ''' </summary>
        Public Enum TCP_SOCKET
            Enable
            PortNo
            UserSslTsl
            SslPortNo
            AsciiMode
            AsciiModePortNo
        End Enum

        ''' <summary>
        ''' Item ids of the Windows network settings and the type of
        ''' ErrorListItem.ErrorItem_WINDOWS_NETWORK. SmbPrinterList and Wins ServerList entries
        ''' carry an Index id beside their data ids. That Index is an item of the entry and is apart
        ''' from the list position kept in ErrorArrayPoint.
        ''' </summary>
        Public Enum WINDOWS_NETWORK
            WorkGroup
            Host
            Comment
            ScanFunction_Enable
            ScanFunction_NtlmSetting
            ScanFunction_NtlmUserAuthentication
            PrintFunction_Enable
            PrintFunction_SmbPrinterList_ArraySize
            PrintFunction_SmbPrinterList_SmbPrinter_Index
            PrintFunction_SmbPrinterList_SmbPrinter_Name
            Wins_Enable
            Wins_AutoObtainSetting
            Wins_ServerList_ArraySize
            Wins_ServerList_Server_Index
            Wins_ServerList_Server_Priority
            Wins_ServerList_Server_IpAddress
        End Enum
#End Region

#Region "機器設定"
        ''' <summary>
        ''' Item ids of the administrator settings and the type of ErrorListItem.ErrorItem_ADMIN;
        ''' Name, InternalTelephone and Address take the values 0 to 2.
        ''' </summary>
        Public Enum ADMIN
            Name
            InternalTelephone
            Address
        End Enum

        ''' <summary>
        ''' Item ids of the clock settings and the type of ErrorListItem.ErrorItem_DATE_TIME. The
        ''' time-zone offset is split into GmtDirection, Hour and Minute under TimeZone2, so each
        ''' part is its own item.
        ''' </summary>
        Public Enum DATE_TIME
            Time_Year
            Time_Month
            Time_Day
            Time_Hour
            Time_Minute
            Time_TimeZone2_GmtDirection
            Time_TimeZone2_Hour
            Time_TimeZone2_Minute
            SummerTime_Enable
            SummerTime_Value
        End Enum

        ''' <summary>
        ''' Item ids of the fax settings and the type of ErrorListItem.ErrorItem_FAX; FaxID_ID is 0
        ''' and each later member counts up by one.
        ''' </summary>
        Public Enum FAX
            FaxID_ID
            FaxID_Name
            Information_Tti
            Information_Rti
            CircuitParameter_DialType
            CircuitParameter_ReceiveType
            CircuitParameter_NumberOfReceive
            CircuitParameter_NumberOfReDial
            CircuitParameter_IntervalOfReDial
            CircuitParameter_AutoCircuitChange
            CircuitParameter_OuterTelephone_Sound
            CircuitParameter_OuterTelephone_CallTime
            CircuitParameter_AnsweringDevice
            CircuitParameter_CircuitMonitorSound_Enable
            CircuitParameter_CircuitMonitorSound_Volume
            SendReceiveMode_SendMode
            SendReceiveMode_ReceiveMode
            SendReceiveMode_OutputTray
            SendReceiveMode_PowerSave
            SendReceiveMode_InchPaper
            SendReceiveMode_PaperSelect_Type
            SendReceiveMode_PaperSelect_SizeCode
            SendReceiveMode_MinimumMagnification
            SendReceiveMode_PageSplit
            SendReceiveMode_FeedTray
            SendReceiveMode_DeleteAfterPolling
            SendReceiveMode_Copies
            SendReceiveMode_Refuse
            SendReceiveMode_DuplexPrint
            SendReceiveMode_BoxError_Over4Digit
            SendReceiveMode_BoxError_UnregisteredBox
            SendReceiveMode_AddressCheckDisplay
            SendReceiveMode_ProhibitMultiSend
            Pbx_Enable
            Pbx_OutlineAccessCode
            Report_CommunicationList
            Report_Result
            Report_Sequential
            Report_TimerReserve
            Report_Confidential
            Report_Board
            Report_RelayResult
            Report_RelayAccept
            Report_PcFaxError
            Report_Broadcast
            Report_ShowSendResult
            Function_FCode
            Function_NumberDisplay
            Function_NameDisplay
            Function_Bind
            Forwarding_LineType
            Forwarding_To
            Forwarding_Condition
            DialIn_Enable
            DialIn_FaxNo
            DialIn_TelNo
            DialIn_PcFaxNo
            RemoteOn_Enable
            RemoteOn_No
            MemoryReceive_ReceiveOn
            Resend_Enable
            Resend_KeepTime
            CloseReceive_CloseOn
            CloseReceive_Password
            ''' <summary>
            ''' MultiLinesSetting repeats some CircuitParameter and Function leaves under its own
            ''' prefix. CircuitParameter_DialType (4) and
            ''' MultiLinesSetting_CircuitParameter_DialType (64) are therefore separate ids.
            ''' </summary>
            MultiLinesSetting_CircuitParameter_DialType
            MultiLinesSetting_CircuitParameter_NumberOfReceive
            MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable
            MultiLinesSetting_Function_PcFaxSetting
            MultiLinesSetting_Function_NumberDisplay
            MultiLinesSetting_Function_NameDisplay
            MultiLinesSetting_LineSetting_Line2Setting
        End Enum

        ''' <summary>
        ''' Item ids of the power-saving settings and the type of ErrorListItem.ErrorItem_POWER.
        ''' </summary>
        Public Enum POWER
            LowPower_Value
            SleepMode_Enable
            SleepMode_Value
            SavePowerKey
        End Enum

        ''' <summary>
        ''' Item ids of the weekly timer and the type of ErrorListItem.ErrorItem_WEEKLY_TIMER.
        ''' WeeklyTimerSettingList is the only list, with ArraySize plus per-entry Enable, Week and
        ''' on/off times; LunchTime and OverTime are single settings. Every time is split into
        ''' separate Hour and Minute ids.
        ''' </summary>
        Public Enum WEEKLY_TIMER
            Enable
            WeeklyTimerSettingList_ArraySize
            WeeklyTimerSettingList_WeeklyTimerSetting_Enable
            WeeklyTimerSettingList_WeeklyTimerSetting_Week
            WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Hour
            WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Minute
            WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Hour
            WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Minute
            LunchTime_Enable
            LunchTime_OnTime_Hour
            LunchTime_OnTime_Minute
            LunchTime_OffTime_Hour
            LunchTime_OffTime_Minute
            OverTime_Enable
            OverTime_Password
        End Enum

        ''' <summary>
        ''' Item ids of the working-day settings and the type of
        ''' ErrorListItem.ErrorItem_WORKING_DAY_SETTING. Year and Month are single items, while
        ''' WorkingDaySettingList holds a Day/Enable pair per entry with ArraySize as its length.
        ''' </summary>
        Public Enum WORKING_DAY_SETTING
            Year
            Month
            WorkingDaySettingList_ArraySize
            WorkingDaySettingList_WorkingDay_Day
            WorkingDaySettingList_WorkingDay_Enable
        End Enum
#End Region

    End Module

End Namespace
