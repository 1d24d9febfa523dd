Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DevicePermanentSetting

    ''' <summary>Definition tree of the weekly timer (AdminSetting.Permanent.CWeeklyTimer), read by Define.Valid.DevicePermanentSetting.WeeklyTimer.</summary>
    Public Class CWeeklyTimer
        Public Enable As New CDefineItem
        Public WeeklyTimerSettingList As New CWeeklyTimerSettingList
        Public LunchTime As New CLunchTime
        Public OverTime As New COverTime

        Public Class CWeeklyTimerSettingList
            ''' <summary>
            ''' ArraySize's Max gives the most timer entries. WeeklyTimerSetting is one instance, a
            ''' single set of constraints for the entries rather than one per entry.
            ''' </summary>
            Public ArraySize As New CDefineItem
            Public WeeklyTimerSetting As New CWeeklyTimerSetting

            Public Class CWeeklyTimerSetting
                Public Enable As New CDefineItem
                Public Week As New CDefineItem
                ''' <summary>
                ''' COnTime and COffTime are declared here and again in CLunchTime as distinct
                ''' types. A timer entry's on hour and the lunch on hour are therefore separate
                ''' items with separate constraints.
                ''' </summary>
                Public OnTime As New COnTime
                Public OffTime As New COffTime

                Public Class COnTime
                    Public Hour As New CDefineItem
                    Public Minute As New CDefineItem
                End Class

                Public Class COffTime
                    Public Hour As New CDefineItem
                    Public Minute As New CDefineItem
                End Class
            End Class
        End Class

        Public Class CLunchTime
            Public Enable As New CDefineItem
            Public OnTime As New COnTime
            Public OffTime As New COffTime

            Public Class COnTime
                Public Hour As New CDefineItem
                Public Minute As New CDefineItem
            End Class

            Public Class COffTime
                Public Hour As New CDefineItem
                Public Minute As New CDefineItem
            End Class
        End Class

        Public Class COverTime
            Public Enable As New CDefineItem
            ''' <summary>
            ''' COverTime pairs Enable with a Password item, and each is its own CDefineItem with
            ''' its own constraints.
            ''' </summary>
            Public Password As New CDefineItem
        End Class
    End Class

End Namespace
