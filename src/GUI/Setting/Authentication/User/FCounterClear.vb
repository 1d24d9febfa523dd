Namespace GUI.Setting.Authentication.User
''' <summary>
''' Asks whether to clear the counters of the selected users or of all: the accounts' dialog
''' (Track.FCounterClear) with the users' words.
''' </summary>
Public Class FCounterClear
    Inherits Track.FCounterClear

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                   ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting)
        MyBase.New(_ParameterInfo, _DeviceInfo, _ResultCounterLimitSetting, "User", "users")
    End Sub
#End Region

End Class
End Namespace
