Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DevicePermanentSetting

    ''' <summary>Definition tree of the working days (AdminSetting.Permanent.CWorkingDaySetting), read by Define.Valid.DevicePermanentSetting.WorkingDayInf.</summary>
    Public Class CWorkingDayInf
        ''' <summary>
        ''' Year and Month are separate items at the top of the tree, outside the list of days.
        ''' </summary>
        Public Year As New CDefineItem
        Public Month As New CDefineItem
        Public WorkingDaySettingList As New CWorkingDaySettingList

        Public Class CWorkingDaySettingList
            ''' <summary>
            ''' ArraySize bounds the number of working-day entries through its Max. WorkingDay is
            ''' one instance holding one set of Day and Enable constraints, not one per day.
            ''' </summary>
            Public ArraySize As New CDefineItem
            Public WorkingDay As New CWorkingDay

            Public Class CWorkingDay
                Public Day As New CDefineItem
                Public Enable As New CDefineItem
            End Class
        End Class
    End Class

End Namespace
