Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' Checks the authentication settings against their definition and stops at the first
    ''' failure, which goes to ErrorItem_AUTH_SETTING.
    ''' </summary>
    Public Class AuthSetting
        Inherits CommonCheck

        ''' <summary>
        ''' Checks the user authentication settings, then account tracking, then the common
        ''' settings. The NTLM domain is checked only when users are checked by a server.
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObjectV23.Device.UserAuth.CAuthSetting, _
                                               ByVal objDefObject As Define.Objects.Auth.CAuthSetting) As Boolean

            ' Checks run in a fixed order and the first failure returns, so ErrorItem_AUTH_SETTING
            ' names only the earliest bad item and ErrorStatus gives the reason chkDefineItem set.
            With objCheckObject
                ' Inside this With, a leading dot refers to AuthMode of the checked object, which
                ' is why the definition side is written out as objDefObject.AuthMode.
                With .AuthMode
                    If Not chkDefineItem(.AuthType, objDefObject.AuthMode.AuthType) Then
                        ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_AuthType
                        Return False
                    End If
                    If Not chkDefineItem(.AssignedAuthUser, objDefObject.AuthMode.AssignedAuthUser) Then
                        ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_AssignedAuthUser
                        Return False
                    End If
                    ' Boolean flags are checked as their ToString text "True" or "False", which a
                    ' BOOLEAN Type always accepts.
                    If Not chkDefineItem(.IsListOn.ToString, objDefObject.AuthMode.ListOn) Then
                        ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
                        Return False
                    End If
                    If Not chkDefineItem(.IsPublicUser.ToString, objDefObject.AuthMode.PublicUser) Then
                        ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    ' When users are not checked by a server, the domain is skipped whatever it
                    ' holds, so a value left from a server setting cannot fail the check.
                    If .IsAuthTypeServer Then
                        If Not chkDefineItem(.ServerSetting.NtlmDomain, objDefObject.AuthMode.ServerSetting.NtlmDomain) Then
                            ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_ServerSetting_NtlmDomain
                            Return False
                        End If
                    End If
                End With

                ' Reached only after every AuthMode item has passed.
                If Not chkDefineItem(.TrackMode.TrackType, objDefObject.TrackMode.TrackType) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.TrackMode_TrackType
                    Return False
                End If

                If Not chkDefineItem(.CommonMode.IsNoAuthPrintOn.ToString, objDefObject.CommonMode.NoAuthPrintOn) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                    Return False
                End If
            End With

            ' Success writes no error state, so ErrorItem_AUTH_SETTING keeps its value from an
            ' earlier failure.
            Return True

        End Function

    End Class

End Namespace
