' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Permanent.CWeeklyTimer, its
' list of days and Permanent.CWorkingDaySetting): the weekly on/off timer and the working days.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

    ''' <summary>
    ''' The weekly timer: on/off, one setting per day of the week (the list is empty in a new
    ''' object), the lunch break and the overtime password.
    ''' </summary>
    Public Class CWeeklyTimer
        Inherits CDataObject(Of CWeeklyTimer)

        Public Enable As String = Boolean.FalseString
        Public WeeklyTimerSettingList As New CWeeklyTimerSettingCollection
        Public LunchTime As New CLunchTime
        Public OverTime As New COverTime

    End Class

    ''' <summary>The working-day calendar of one month: Year, Month and one entry per day.</summary>
    Public Class CWorkingDaySetting
        Inherits CDataObject(Of CWorkingDaySetting)

        Public Year As String = "2000"
        Public Month As String = "1"
        Public WorkingDaySettingList As New CWorkingDayCollection

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

    ''' <summary>A time of day: Hour and Minute as numbers in texts.</summary>
    Public Class CTimeOfDay
        Inherits CDataObject(Of CTimeOfDay)

        Public Hour As String = "0"
        Public Minute As String = "0"

    End Class

    ''' <summary>The timer of one day of the week (Week "Sun" to "Sat").</summary>
    Public Class CWeeklyTimerSetting
        Inherits CDataObject(Of CWeeklyTimerSetting)

        Public Enable As String = Boolean.FalseString
        Public Week As String = ""
        Public OnTime As New CTimeOfDay
        Public OffTime As New CTimeOfDay

    End Class

    Public Class CWeeklyTimerSettingCollection
        Inherits CDataCollection(Of CWeeklyTimerSetting, CWeeklyTimerSettingCollection)
    End Class

    ''' <summary>The lunch break of the weekly timer.</summary>
    Public Class CLunchTime
        Inherits CDataObject(Of CLunchTime)

        Public Enable As String = Boolean.FalseString
        Public OnTime As New CTimeOfDay
        Public OffTime As New CTimeOfDay

    End Class

    ''' <summary>Working outside the timer: on/off, and a password when PasswordEnable is "True".</summary>
    Public Class COverTime
        Inherits CDataObject(Of COverTime)

        Public Enable As String = Boolean.FalseString
        Public PasswordEnable As String = Boolean.FalseString
        Public Password As String = ""

        Public ReadOnly Property IsPasswordEnable() As Boolean
            Get
                Return CFlag.IsTrue(PasswordEnable)
            End Get
        End Property

    End Class

    ''' <summary>One day of the working-day calendar (Day "1" to "31"; Enable "True" for a working day).</summary>
    Public Class CWorkingDay
        Inherits CDataObject(Of CWorkingDay)

        Public Day As String = ""
        Public Enable As String = Boolean.TrueString

    End Class

    Public Class CWorkingDayCollection
        Inherits CDataCollection(Of CWorkingDay, CWorkingDayCollection)
    End Class

End Namespace
