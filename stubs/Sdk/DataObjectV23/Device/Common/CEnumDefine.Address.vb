' Stand-in for the host SDK's DataObjectV23.Device.Common.CEnumDefine: the enums of the address
' book (send mode, send group, target model) and of the scan sizes. One name for each state.

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

    Partial Public Class CEnumDefine

        ''' <summary>
        ''' How an entry sends: the names are the texts kept in AddressInfo.SendMode ("Email", "Fax",
        ''' ...). An empty or unknown text is None.
        ''' </summary>
        Public Enum SendModeType
            None
            Email
            Fax
            Ftp
            Smb
            Box
            Ifax
            SipFax
            IPAddressFax
            ''' <summary>A program key that sends to a speed-dial entry.</summary>
            Abbr
            ''' <summary>A program key that sends to a group.</summary>
            GroupAbbr
        End Enum

        ''' <summary>
        ''' The line a group or a program key belongs to: the names are the texts kept in SendGroup.
        ''' DoNotCare (an entry that fits either line, or no line given) is the zero value.
        ''' </summary>
        Public Enum SendGroupType
            DoNotCare
            Scan
            Fax
        End Enum

        ''' <summary>
        ''' The model of the receiving machine of a network fax: the names are the texts kept in
        ''' Model. Monochrome (any fax entry) is the zero value; Color takes only colour network faxes.
        ''' </summary>
        Public Enum TargetModelType
            Monochrome
            Color
        End Enum

        ''' <summary>The unit a size is shown in.</summary>
        Public Enum UnitType
            Metric
            Inch
            InchFraction
        End Enum

        ''' <summary>What a size value stands for.</summary>
        Public Enum NumericType
            StandardSize
            OtherSize
            Coordinate
        End Enum

        ''' <summary>Which foolscap size the device offers, if any.</summary>
        Public Enum FoolsCapType
            None
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
        End Enum

    End Class

End Namespace
