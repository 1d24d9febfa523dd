' Stand-in for the host SDK's DataObjectV23.Device.Common.CEnumDefine: the market area enum.

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

    Partial Public Class CEnumDefine

        ''' <summary>The market area a device is made for (CDevice.WhatIsMyMarketArea).</summary>
        Public Enum MarketAreaType
            ''' <summary>Japan.</summary>
            Japan
            ''' <summary>North America.</summary>
            NorthAmerica
            ''' <summary>Every other area (Europe and the rest).</summary>
            Other
        End Enum

    End Class

End Namespace
