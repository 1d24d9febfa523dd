Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' Like WeeklyTimer, this records every failing item instead of stopping at the first one.
    ''' </summary>
    Public Class WorkingDayInf
        Inherits CommonCheck
        ''' <summary>
        ''' Checks a received working-day setting against its definition and returns True only when
        ''' this call recorded no error in the shared ErrorLists; Year and Month are checked first,
        ''' then the list size, then each entry.
        ''' </summary>
        Public Shared Overloads Function Valids(ByVal objCheckObject As CWorkingDaySetting, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CWorkingDayInf) As Boolean

            ' Errors left in ErrorLists from a previous check are cleared so they do not carry
            ' over.
            ErrorLists.Clear()

            With objCheckObject
                If chkDefineItem(.Year, objDefObject.Year) = False Then
                    setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.Year)
                End If

                If chkDefineItem(.Month, objDefObject.Month) = False Then
                    setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.Month)
                End If

                ' A missing day list counts as zero entries.
                If .WorkingDaySettingList Is Nothing Then
                    ' The count goes in as the text "0", the same form the other branch builds
                    ' with Count.ToString(), so both branches compare a string against the same
                    ' ArraySize definition.
                    If chkDefineItem("0", objDefObject.WorkingDaySettingList.ArraySize) = False Then
                        setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)
                    End If
                Else
                    ' Per-day checks run only when the list size is accepted.
                    If chkDefineItem(.WorkingDaySettingList.Count.ToString(), objDefObject.WorkingDaySettingList.ArraySize) = False Then
                        ' When the size fails, no entry is examined, so a size error is never
                        ' joined by per-day errors from the same call.
                        setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)

                    Else
                        ' Every entry is checked against the one shared WorkingDay definition;
                        ' with three entries where only the second has a bad Day, one Day error is
                        ' recorded while ErrorArrayPoint holds 1.
                        For Cnt As Integer = 0 To .WorkingDaySettingList.Count - 1
                            Dim timersetting = .WorkingDaySettingList.Item(Cnt)
                            If chkDefineItem(timersetting.Day, objDefObject.WorkingDaySettingList.WorkingDay.Day) = False Then
                                ErrorArrayPoint = Cnt
                                setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Day)
                            End If
                            ' Day and Enable are checked independently, so a single entry can add
                            ' two errors under the same index.
                            If chkDefineItem(timersetting.Enable, objDefObject.WorkingDaySettingList.WorkingDay.Enable) = False Then
                                ErrorArrayPoint = Cnt
                                setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Enable)
                            End If
                        Next
                    End If
                End If
            End With
            ' The count covers every error recorded in this call, so a Year or Month failure alone
            ' also returns False.
            If ErrorLists.Count > 0 Then
                Return False
            End If
            Return True

        End Function

    End Class
End Namespace
