' Compares a device's permanent power settings (low power, sleep mode enable and value, save-power
' key) against a definition object, one field at a time. Each field that fails chkDefineItem
' records its own constant through setErrorItem. The result is read from Validater.ErrorLists,
' which is cleared at the start so that only this call's checks decide it.
Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting
#Region "Power"
    Public Class Power
        Inherits CommonCheck

#Region "Object Valid"
        ''' <summary>
        ''' odb設定値チェック:パワー設定
        ''' </summary>
        Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV23.Device.AdminSetting.Permanent.CPower, _
                                                ByVal objDefObject As Objects.DevicePermanentSetting.CPower) As Boolean

            ' Clearing first keeps errors left from earlier validations from making this call
            ' return False.
            Validater.ErrorLists.Clear()

            With objCheckObject
                'パラメータ:節電制御
                With .LowPower
                    If chkDefineItem(.Value, objDefObject.LowPower.Value) = False Then
                        setErrorItem(Constant.Fixed.POWER.LowPower_Value)
                    End If
                End With

                'パラメータ:スリープモード
                With .SleepMode
                    ' Each check runs on its own, so one call can record both sleep-mode errors.
                    If chkDefineItem(.Enable, objDefObject.SleepMode.Enable) = False Then
                        setErrorItem(Constant.Fixed.POWER.SleepMode_Enable)
                    End If
                    If chkDefineItem(.Value, objDefObject.SleepMode.Value) = False Then
                        setErrorItem(Constant.Fixed.POWER.SleepMode_Value)
                    End If
                End With

                'パラメータ:省電力キー機能設定
                If chkDefineItem(.SavePowerKey, objDefObject.SavePowerKey) = False Then
                    setErrorItem(Constant.Fixed.POWER.SavePowerKey)
                End If

            End With

            ' The result comes only from the list's count, so any item recorded during the checks
            ' above makes this False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function
#End Region

    End Class
#End Region

End Namespace
