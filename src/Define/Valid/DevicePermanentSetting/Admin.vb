' Validates an administrator permanent-setting object against its CAdmin definition. Name,
' InternalTelephone and Address each go through chkDefineItem, and Name has an extra UTF-8
' byte-length limit. Failures collect in the shared ErrorLists, which is cleared first and decides
' the result.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check.CommonCheck
Namespace Define.Valid.DevicePermanentSetting
    Public Class Admin
        Inherits Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV23.Device.AdminSetting.Permanent.CAdmin, _
                                        ByVal objDefObject As CAdmin) As Boolean

            ErrorLists.Clear()
            Dim tempCheck As Byte()
            With objCheckObject
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    setErrorItem(Fixed.ADMIN.Name)
                Else
                    ' The length check runs only after the definition check passes and only for a
                    ' non-empty name; in VB a Nothing string compares equal to "", so Nothing is
                    ' skipped too.
                    If .Name <> "" Then
                        tempCheck = Encoding.UTF8.GetBytes(.Name)
                        ' GetUpperBound returns the last index, one less than the byte count, so
                        ' this rejects names of 31 bytes or more. Ten three-byte characters give
                        ' 30 bytes and an upper bound of 29, and pass; eleven give 33 bytes and an
                        ' upper bound of 32, and fail.
                        If 30 <= tempCheck.GetUpperBound(0) Then
                            ' ErrorStatus is set to MaxLength before the error is recorded, which
                            ' marks this Name failure as a length failure rather than a
                            ' definition-check failure.
                            ErrorStatus = ERR_STATUS.MaxLength
                            setErrorItem(Fixed.ADMIN.Name)
                        End If
                    End If
                End If

                If Not chkDefineItem(.InternalTelephone, objDefObject.InternalTelephone) Then
                    setErrorItem(Fixed.ADMIN.InternalTelephone)
                End If

                If Not chkDefineItem(.Address, objDefObject.Address) Then
                    setErrorItem(Fixed.ADMIN.Address)
                End If
            End With

            'Return
            If ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
