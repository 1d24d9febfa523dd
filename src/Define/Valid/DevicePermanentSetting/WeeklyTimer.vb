' Validates a weekly timer permanent setting against its definition object field by field, and
' records every failure instead of stopping at the first. Each value goes through chkDefineItem
' with its matching definition entry, and each False result is reported through setErrorItem with
' the WEEKLY_TIMER constant for that field. ErrorLists is cleared on entry and its count decides
' the result on exit. Only list-element failures assign ErrorArrayPoint before reporting.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check
Namespace Define.Valid.DevicePermanentSetting
    Public Class WeeklyTimer
        Inherits CommonCheck
        ''' <summary>
        ''' Shared, so it works only through the shared CommonCheck members ErrorLists,
        ''' ErrorArrayPoint and setErrorItem, not through instance state.
        ''' </summary>
        Public Shared Overloads Function Valids(ByVal objCheckObject As CWeeklyTimer, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CWeeklyTimer) As Boolean

            ' Clearing first keeps entries from an earlier call from turning this call's result to
            ' False.
            ErrorLists.Clear()

            With objCheckObject
                ' Validation does not stop on failure: later fields are still checked, so one call
                ' can report several fields.
                If chkDefineItem(.Enable, objDefObject.Enable) = False Then
                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.Enable)
                End If
                ' A missing list counts as zero entries, so it passes only when the definition's
                ' ArraySize accepts "0".
                If .WeeklyTimerSettingList Is Nothing Then
                    If chkDefineItem("0", objDefObject.WeeklyTimerSettingList.ArraySize) = False Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    End If
                Else
                    ' The entry count is compared as a string against ArraySize. For example,
                    ' three settings send "3". When the size fails, the Else branch is skipped, so
                    ' no per-entry checks run on a list of the wrong length.
                    If chkDefineItem(.WeeklyTimerSettingList.Count.ToString(), objDefObject.WeeklyTimerSettingList.ArraySize) = False Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)

                    Else
                        ' Every entry is checked against the same single WeeklyTimerSetting
                        ' definition, so each index has identical rules.
                        For Cnt As Integer = 0 To .WeeklyTimerSettingList.Count - 1
                            Dim timersetting = .WeeklyTimerSettingList.Item(Cnt)
                            If chkDefineItem(timersetting.Enable, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Enable) = False Then
                                ' The index is stored before setErrorItem is called, so Cnt is
                                ' already in place when that call runs for this entry.
                                ErrorArrayPoint = Cnt
                                setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Enable)
                            End If
                            If chkDefineItem(timersetting.Week, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Week) = False Then
                                ErrorArrayPoint = Cnt
                                setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Week)
                            End If
                            ' OnTime and OffTime get the same Hour and Minute checks. Each uses
                            ' its own definition branch, so their limits can differ.
                            With timersetting.OnTime
                                If chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Hour) = False Then
                                    ErrorArrayPoint = Cnt
                                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Hour)
                                End If
                                If chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Minute) = False Then
                                    ErrorArrayPoint = Cnt
                                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Minute)
                                End If
                            End With
                            With timersetting.OffTime
                                If chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Hour) = False Then
                                    ErrorArrayPoint = Cnt
                                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Hour)
                                End If
                                If chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Minute) = False Then
                                    ErrorArrayPoint = Cnt
                                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Minute)
                                End If
                            End With

                        Next
                    End If
                End If
                ' The lunch-time fields are not part of a list, and these failures do not assign
                ' ErrorArrayPoint before setErrorItem.
                With .LunchTime
                    If chkDefineItem(.Enable, objDefObject.LunchTime.Enable) = False Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_Enable)
                    End If
                    With .OnTime
                        If chkDefineItem(.Hour, objDefObject.LunchTime.OnTime.Hour) = False Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OnTime_Hour)
                        End If
                        If chkDefineItem(.Minute, objDefObject.LunchTime.OnTime.Minute) = False Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OnTime_Minute)
                        End If
                    End With
                    With .OffTime
                        If chkDefineItem(.Hour, objDefObject.LunchTime.OffTime.Hour) = False Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OffTime_Hour)
                        End If
                        If chkDefineItem(.Minute, objDefObject.LunchTime.OffTime.Minute) = False Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OffTime_Minute)
                        End If
                    End With

                End With
                With .OverTime
                    If chkDefineItem(.Enable, objDefObject.OverTime.Enable) = False Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.OverTime_Enable)
                    End If
                    ' The password is validated only when IsPasswordEnable is set. Otherwise any
                    ' value in Password is ignored here.
                    If .IsPasswordEnable Then
                        If chkDefineItem(.Password, objDefObject.OverTime.Password) = False Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.OverTime_Password)
                        End If
                    End If
                End With
            End With
            ' The result is True only when ErrorLists holds no entries after all the checks above.
            If ErrorLists.Count > 0 Then
                Return False
            End If
            Return True

        End Function


    End Class
End Namespace
