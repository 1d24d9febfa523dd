Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' Checks one account's settings against their definition and stops at the first failure,
    ''' which goes to ErrorItem_TRACK_SETTING.
    ''' </summary>
    Public Class TrackSetting
        Inherits CommonCheck

        ''' <summary>
        ''' Checks the name, the password, then the three page limits (each only when its limit is
        ''' on). The account is known by its password when the track type is "Password" and by its
        ''' name otherwise (as CTrack.IsDuplicate compares them), so that field is required whatever
        ''' the definition says; the definition's own Necessary is put back afterwards.
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objAuthSetting As DataObjectV23.Device.UserAuth.CAuthSetting, _
                                               ByVal objCheckObject As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal objDefObject As Define.Objects.Auth.CTrackSetting) As Boolean

            Dim blnPasswordKey As Boolean = (objAuthSetting.TrackMode.TrackType = "Password")
            Dim blnOldName As Boolean = objDefObject.TrackName.Necessary
            Dim blnOldPassword As Boolean = objDefObject.TrackPassword.Necessary
            Dim blnResult As Boolean = True

            objDefObject.TrackName.Necessary = blnOldName OrElse Not blnPasswordKey
            objDefObject.TrackPassword.Necessary = blnOldPassword OrElse blnPasswordKey

            With objCheckObject
                If Not chkDefineItem(.TrackName, objDefObject.TrackName) Then
                    ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackName
                    blnResult = False
                ElseIf Not chkDefineItem(.TrackPassword, objDefObject.TrackPassword) Then
                    ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackPassword
                    blnResult = False
                ElseIf .TotalPrint.IsLimitOn AndAlso Not chkDefineItem(.TotalPrint.Limit, objDefObject.TotalPrint.Limit) Then
                    ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TotalPrint_Limit
                    blnResult = False
                ElseIf .ColorPrint.IsLimitOn AndAlso Not chkDefineItem(.ColorPrint.Limit, objDefObject.ColorPrint.Limit) Then
                    ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.ColorPrint_Limit
                    blnResult = False
                ElseIf .BwPrint.IsLimitOn AndAlso Not chkDefineItem(.BwPrint.Limit, objDefObject.BwPrint.Limit) Then
                    ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.BwPrint_Limit
                    blnResult = False
                End If
            End With

            objDefObject.TrackName.Necessary = blnOldName
            objDefObject.TrackPassword.Necessary = blnOldPassword

            Return blnResult

        End Function

    End Class

End Namespace
