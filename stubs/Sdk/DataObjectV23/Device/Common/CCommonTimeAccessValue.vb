' Stand-in for the host SDK's DataObjectV23 (Device.Common.CCommonTimeAccessValue): turns a time
' zone as the host gives it into the device's time zone setting.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

    ''' <summary>Conversions of time values for the device.</summary>
    Public Class CCommonTimeAccessValue

        ''' <summary>
        ''' The device's time zone setting for a zone given as an offset from GMT ("+09:00",
        ''' "-0530", "GMT+9", "(UTC+09:00) Osaka, Sapporo, Tokyo"; "GMT" or "UTC" alone is +00:00)
        ''' or as a time zone id of the system ("Tokyo Standard Time"). The setting is enabled.
        ''' An unknown zone throws ArgumentException.
        ''' </summary>
        Public Shared Function CreateTimeZone2(ByVal strTimeZone As String) As CTimeZone2
            Dim objOffset As TimeSpan
            Dim strText As String = If(strTimeZone, "").Trim()
            Dim objMatch As Match = Regex.Match(strText, "([+-])\s*(\d{1,2})(?::?(\d{2}))?")

            If objMatch.Success Then
                objOffset = New TimeSpan(Integer.Parse(objMatch.Groups(2).Value, CultureInfo.InvariantCulture), _
                                         If(objMatch.Groups(3).Success, Integer.Parse(objMatch.Groups(3).Value, CultureInfo.InvariantCulture), 0), 0)
                If objMatch.Groups(1).Value = "-" Then objOffset = objOffset.Negate()
            ElseIf Regex.IsMatch(strText, "^\(?(GMT|UTC)\)?", RegexOptions.IgnoreCase) Then
                objOffset = TimeSpan.Zero
            Else
                Try
                    objOffset = TimeZoneInfo.FindSystemTimeZoneById(strText).BaseUtcOffset
                Catch ex As Exception
                    Throw New ArgumentException("Unknown time zone: " & strText, "strTimeZone", ex)
                End Try
            End If

            Dim objTimeZone As New CTimeZone2
            With objTimeZone
                .Enable = Boolean.TrueString
                .GmtDirection = If(objOffset < TimeSpan.Zero, "Minus", "Plus")
                .Hour = Math.Abs(objOffset.Hours).ToString(CultureInfo.InvariantCulture)
                .Minute = Math.Abs(objOffset.Minutes).ToString(CultureInfo.InvariantCulture)
            End With
            Return objTimeZone
        End Function

    End Class

End Namespace
