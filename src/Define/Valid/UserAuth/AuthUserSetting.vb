Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' Checks one user's settings against their definition and stops at the first failure,
    ''' which goes to ErrorItem_AUTH_USER_SETTING.
    ''' </summary>
    Public Class AuthUserSetting
        Inherits CommonCheck

        ''' <summary>
        ''' Checks the user name, password, e-mail address and account name, then the three page
        ''' limits (each only when its limit is on).
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByVal objDefObject As Define.Objects.Auth.CAuthUserSetting) As Boolean

            ' The checks run in this order and stop at the first failure, so one call reports at
            ' most one item, and ErrorStatus holds why it failed.
            With objCheckObject
                If Not chkDefineItem(.UserName, objDefObject.UserName) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.UserName
                    Return False
                End If
                ' The password is checked like any text, and an empty one passes unless the
                ' definition marks it Necessary.
                If Not chkDefineItem(.Password, objDefObject.Password) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.Password
                    Return False
                End If
                If Not chkDefineItem(.Address, objDefObject.Address) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.Address
                    Return False
                End If
                If Not chkDefineItem(.TrackName, objDefObject.TrackName) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.TrackName
                    Return False
                End If
                ' AndAlso skips chkDefineItem when the limit is off, so a Limit of "abc" or ""
                ' then passes and ErrorStatus is left untouched.
                If .TotalPrint.IsLimitOn AndAlso Not chkDefineItem(.TotalPrint.Limit, objDefObject.TotalPrint.Limit) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.TotalPrint_Limit
                    Return False
                End If
                ' The colour limit is reached only after the total limit passed or was off, and
                ' the same holds for the black-and-white limit below.
                If .ColorPrint.IsLimitOn AndAlso Not chkDefineItem(.ColorPrint.Limit, objDefObject.ColorPrint.Limit) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ColorPrint_Limit
                    Return False
                End If
                If .BwPrint.IsLimitOn AndAlso Not chkDefineItem(.BwPrint.Limit, objDefObject.BwPrint.Limit) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.BwPrint_Limit
                    Return False
                End If
            End With

            ' Success writes neither ErrorItem_AUTH_USER_SETTING nor ErrorStatus, so both can
            ' still hold values from an earlier failed call.
            Return True

        End Function

    End Class

End Namespace
