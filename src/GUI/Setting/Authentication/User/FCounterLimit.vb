Namespace GUI.Setting.Authentication.User
''' <summary>
''' Sets the page limits of the selected users or of all: the accounts' dialog (Track.FCounterLimit)
''' with the users' words and the users' limit definitions.
''' </summary>
Public Class FCounterLimit
    Inherits Track.FCounterLimit

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                   ByVal _ResultCounterLimitSetting As CResultCounterLimitSetting)
        MyBase.New(_ParameterInfo, _DeviceInfo, _ResultCounterLimitSetting, "User", "users")
    End Sub
#End Region

#Region "Initialize"
    Protected Overrides Sub SetLimitControls(ByVal objResultCounterLimitSetting As CResultCounterLimitSetting)
        objResultCounterLimitSetting.SetControls(cmbTotal, chkTotal_Acs, lblTotalRange, cmbColor, chkColor_Acs, lblColorRange, _
                                                 cmbBw, chkBw_Acs, lblBwRange, Define.Validater.DefAuth_AuthUserSetting)
    End Sub
#End Region

End Class
End Namespace
