' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Permanent.CPower): the power
' saving settings.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

    ''' <summary>
    ''' Power settings: minutes to low power and to sleep, and what the power save key does
    ''' (SavePowerKey "LowPower" or "Sleep").
    ''' </summary>
    Public Class CPower
        Inherits CDataObject(Of CPower)

        Public LowPower As New CLowPower
        Public SleepMode As New CSleepMode
        Public SavePowerKey As String = "LowPower"

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

    ''' <summary>Low power mode: minutes of idle time before it starts.</summary>
    Public Class CLowPower
        Inherits CDataObject(Of CLowPower)

        Public Value As String = "15"

    End Class

    ''' <summary>Sleep mode: on or off, and minutes of idle time before it starts.</summary>
    Public Class CSleepMode
        Inherits CDataObject(Of CSleepMode)

        Public Enable As String = Boolean.TrueString
        Public Value As String = "30"

    End Class

End Namespace
