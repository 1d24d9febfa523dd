' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Permanent.CDateTimeSetting and
' its parts): the device's clock, time zone and summer time.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

    ''' <summary>The date and time settings.</summary>
    Public Class CDateTimeSetting
        Inherits CDataObject(Of CDateTimeSetting)

        Public ComDateTime As New CComDateTime
        Public SummerTime As New CSummerTime

        ''' <summary>Sets the device's date and time (to the minute) to the value given.</summary>
        Public Sub Update(ByVal dtmValue As DateTime)
            With ComDateTime
                .Year = dtmValue.Year.ToString()
                .Month = dtmValue.Month.ToString()
                .Day = dtmValue.Day.ToString()
                .Hour = dtmValue.Hour.ToString()
                .Minute = dtmValue.Minute.ToString()
            End With
        End Sub

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

    ''' <summary>The device's date and time, as numbers in texts ("2024", "7", "15"...), and its zone.</summary>
    Public Class CComDateTime
        Inherits CDataObject(Of CComDateTime)

        Public Year As String = "2000"
        Public Month As String = "1"
        Public Day As String = "1"
        Public Hour As String = "0"
        Public Minute As String = "0"
        Public TimeZone2 As New CTimeZone2

    End Class

    ''' <summary>
    ''' A time zone as its offset from GMT: GmtDirection "Plus" or "Minus", Hour and Minute as
    ''' numbers in texts; Enable "True" when the device uses it.
    ''' </summary>
    Public Class CTimeZone2
        Inherits CDataObject(Of CTimeZone2)

        Public Enable As String = Boolean.FalseString
        Public GmtDirection As String = "Plus"
        Public Hour As String = "0"
        Public Minute As String = "0"

    End Class

    ''' <summary>Summer time: Enable "True"/"False" and the shift (Value) in minutes.</summary>
    Public Class CSummerTime
        Inherits CDataObject(Of CSummerTime)

        Public Enable As String = Boolean.FalseString
        Public Value As String = "60"

    End Class

End Namespace
