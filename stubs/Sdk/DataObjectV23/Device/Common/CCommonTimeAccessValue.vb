' Stand-in for the host SDK's DataObjectV23 (Device.Common.CCommonTimeAccessValue): turns a time
' zone as the host gives it into the device's time zone setting.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

    ''' <summary>Conversions of time values for the device.</summary>
    Public Class CCommonTimeAccessValue

        ''' <summary>
        ''' The device's time zone setting for a zone given as a time zone id of the system (its
        ''' offset: "Tokyo Standard Time", "Asia/Tokyo"; "Etc/GMT+9" is GMT-9), or else as an
        ''' offset from GMT ("+09:00", "-0530", "UTC+9", "(UTC+09:00) Osaka, Sapporo, Tokyo"; "GMT"
        ''' or "UTC" alone is +00:00). The setting is enabled. An unknown zone throws ArgumentException.
        ''' </summary>
        Public Shared Function CreateTimeZone2(ByVal strTimeZone As String) As CTimeZone2
            Dim objOffset As TimeSpan
            Dim strText As String = If(strTimeZone, "").Trim()
            Dim objMatch As Match = Regex.Match(strText, "([+-])\s*(\d{1,2})(?::?(\d{2}))?")

            If isSystemTimeZone(strText, objOffset) Then
                ' A system id is taken at its offset ("Etc/GMT+9" is GMT-9), not read as text.
            ElseIf objMatch.Success Then
                objOffset = New TimeSpan(Integer.Parse(objMatch.Groups(2).Value, CultureInfo.InvariantCulture), _
                                         If(objMatch.Groups(3).Success, Integer.Parse(objMatch.Groups(3).Value, CultureInfo.InvariantCulture), 0), 0)
                If objMatch.Groups(1).Value = "-" Then objOffset = objOffset.Negate()
            ElseIf Regex.IsMatch(strText, "^\(?(GMT|UTC)\)?", RegexOptions.IgnoreCase) Then
                objOffset = TimeSpan.Zero
            Else
                Throw New ArgumentException("Unknown time zone: " & strText, "strTimeZone")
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

        ''' <summary>True (and its base offset) when the text is the id of a time zone of the system.</summary>
        Private Shared Function isSystemTimeZone(ByVal strId As String, ByRef objOffset As TimeSpan) As Boolean
            If strId = "" Then Return False
            Try
                objOffset = TimeZoneInfo.FindSystemTimeZoneById(strId).BaseUtcOffset
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
