' Validates a device date-time setting against its CDateTime definition, field by field. The
' device object's ComDateTime values are matched against the definition's Time group: year, month,
' day, hour, minute and the TimeZone2 fields. SummerTime is matched against SummerTime. Each
' failure is recorded with its DATE_TIME key in the shared ErrorLists, which is cleared first and
' decides the Boolean result.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check.CommonCheck
Namespace Define.Valid.DevicePermanentSetting
    Public Class DateTime
        Inherits Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV23.Device.AdminSetting.Permanent.CDateTimeSetting, _
                                        ByVal objDefObject As CDateTime) As Boolean


            ' Clearing the shared list here keeps failures from an earlier validation out of this
            ' call's result.
            ErrorLists.Clear()

            With objCheckObject
                ' The device side names this group ComDateTime, while the definition names it
                ' Time. Every field is checked independently, so several failing fields each add
                ' their own entry.
                With .ComDateTime
                    If Not chkDefineItem(.Year, objDefObject.Time.Year) Then
                        setErrorItem(DATE_TIME.Time_Year)
                    End If
                    If Not chkDefineItem(.Month, objDefObject.Time.Month) Then
                        setErrorItem(DATE_TIME.Time_Month)
                    End If
                    If Not chkDefineItem(.Day, objDefObject.Time.Day) Then
                        setErrorItem(DATE_TIME.Time_Day)
                    End If
                    If Not chkDefineItem(.Hour, objDefObject.Time.Hour) Then
                        setErrorItem(DATE_TIME.Time_Hour)
                    End If
                    If Not chkDefineItem(.Minute, objDefObject.Time.Minute) Then
                        setErrorItem(DATE_TIME.Time_Minute)
                    End If
                    ' These Hour and Minute belong to TimeZone2, not to the clock time. They are
                    ' recorded under their own TimeZone2 keys, so a failure here stays distinct
                    ' from Time_Hour or Time_Minute.
                    With .TimeZone2
                        If Not chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) Then
                            setErrorItem(DATE_TIME.Time_TimeZone2_GmtDirection)
                        End If
                        If Not chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) Then
                            setErrorItem(DATE_TIME.Time_TimeZone2_Hour)
                        End If
                        If Not chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) Then
                            setErrorItem(DATE_TIME.Time_TimeZone2_Minute)
                        End If
                    End With 'TimeZone2
                End With 'ComDateTime

                ' Enable and Value are both checked on every call; Value is still checked when
                ' Enable fails.
                With .SummerTime
                    If Not chkDefineItem(.Enable, objDefObject.SummerTime.Enable) Then
                        setErrorItem(DATE_TIME.SummerTime_Enable)
                    End If
                    If Not chkDefineItem(.Value, objDefObject.SummerTime.Value) Then
                        setErrorItem(DATE_TIME.SummerTime_Value)
                    End If
                End With 'SummerTime
            End With 'objCheckObject

            'Return
            If ErrorLists.Count > 0 Then
                ' The result is False when any field above recorded an error, and True only when
                ' every field passed.
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
