' Stand-in for the host SDK's DataObjectV23 (CDevice): the key of its data format, and what a
' device says about itself, read from its administration settings
' (DeviceData.DeviceAdminSetting.DeviceDetailInfo).
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace DRADEVIO.bt.psa.v2.DataObjectV23

    Partial Public Class CDevice

        ''' <summary>The key of this data format among a device's data in several formats.</summary>
        Public Const VERSION_KEY As String = "V23"

        ''' <summary>The key of the data format (<see cref="VERSION_KEY"/>).</summary>
        Public ReadOnly Property Key() As String
            Get
                Return VERSION_KEY
            End Get
        End Property

        ''' <summary>The device's market area: "Japan", "NorthAmerica", anything else is Other.</summary>
        Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
            Select Case DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"
                    Return CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return CEnumDefine.MarketAreaType.NorthAmerica
                Case Else
                    Return CEnumDefine.MarketAreaType.Other
            End Select
        End Function

        ''' <summary>The foolscap size the device offers: "Fls1" to "Fls6", anything else is None.</summary>
        Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
            Select Case DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.FoolsCap
                Case "Fls1"
                    Return CEnumDefine.FoolsCapType.Fls1
                Case "Fls2"
                    Return CEnumDefine.FoolsCapType.Fls2
                Case "Fls3"
                    Return CEnumDefine.FoolsCapType.Fls3
                Case "Fls4"
                    Return CEnumDefine.FoolsCapType.Fls4
                Case "Fls5"
                    Return CEnumDefine.FoolsCapType.Fls5
                Case "Fls6"
                    Return CEnumDefine.FoolsCapType.Fls6
                Case Else
                    Return CEnumDefine.FoolsCapType.None
            End Select
        End Function

    End Class

End Namespace
