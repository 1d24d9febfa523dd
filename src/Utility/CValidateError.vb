Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

Namespace Utility

    ''' <summary>
    ''' Turns the validator's error state into the resource key of its message, and the address
    ''' checks the definition trees cannot express.
    ''' </summary>
    Public Class CValidateError

#Region "エラーリソース"
        ''' <summary>
        ''' The resource key of the message for a failed definition check. A FormatPattern failure
        ''' with characters in strFormatPatternValue gets the "cannot use these characters" message
        ''' (the caller shows the characters after it); without, the plain format message.
        ''' </summary>
        Public Shared Function ToResource(ByVal enumErrorStatus As Fixed.ERR_STATUS, _
                                          ByVal strFormatPatternValue As String) As String
            Select Case enumErrorStatus
                Case Fixed.ERR_STATUS.Necessary
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.Type
                    Return "ValidateError_Type"
                Case Fixed.ERR_STATUS.Numeric
                    Return "ValidateError_Numeric"
                Case Fixed.ERR_STATUS.MinLength
                    Return "ValidateError_MinLength"
                Case Fixed.ERR_STATUS.MaxLength
                    Return "ValidateError_MaxLength"
                Case Fixed.ERR_STATUS.MinValue
                    Return "ValidateError_MinValue"
                Case Fixed.ERR_STATUS.MaxValue
                    Return "ValidateError_MaxValue"
                Case Fixed.ERR_STATUS.EnumValue
                    Return "ValidateError_EnumValue"
                Case Fixed.ERR_STATUS.FormatPattern
                    If strFormatPatternValue = "" Then
                        Return "ValidateError_FormatPattern"
                    Else
                        Return "ValidateError_CannotUseCharacters"
                    End If
                Case Else
                    Return "ValidateError_System"
            End Select
        End Function
#End Region

#Region "宛先チェック"
        ''' <summary>
        ''' A box destination needs the box it names: its ID when the box is chosen from the list
        ''' (strUseBoxID "True"), its name otherwise. On failure strErrorResource gets the key of
        ''' the missing-value message and Validater.ErrorItem_ABBR the field; otherwise both stay.
        ''' </summary>
        Public Shared Sub CheckNeccesaryBox(ByVal objAddressInfo As CAddressInfo, ByRef strErrorResource As String, _
                                            ByVal strUseBoxID As String)
            Dim blnUseBoxID As Boolean = String.Equals(strUseBoxID, Boolean.TrueString, StringComparison.OrdinalIgnoreCase)

            With objAddressInfo.BoxMode
                If blnUseBoxID AndAlso .BoxID = "" Then
                    Validater.ErrorItem_ABBR = Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_BoxID
                ElseIf Not blnUseBoxID AndAlso .Name = "" Then
                    Validater.ErrorItem_ABBR = Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_Name
                Else
                    Return
                End If
            End With

            Validater.ErrorStatus = Fixed.ERR_STATUS.Necessary
            Validater.ErrorFormatPatternValue = ""
            strErrorResource = ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
        End Sub

        ''' <summary>
        ''' Checks the FTP port against its definition item (the port number range) before the
        ''' other FTP fields, so a bad port is the error reported. On failure strErrorResource gets
        ''' the message key and Validater.ErrorItem_ABBR the port field; otherwise both stay.
        ''' </summary>
        Public Shared Sub CheckPortNumberFtp(ByVal objAddressInfo As CAddressInfo, ByRef strErrorResource As String, _
                                             ByVal objPortNoDefine As CDefineItem)
            If Not Define.Valid.Check.CommonCheck.chkDefineItem(objAddressInfo.FtpServerMode.PortNo, objPortNoDefine) Then
                Validater.ErrorItem_ABBR = Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                strErrorResource = ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            End If
        End Sub
#End Region

    End Class

End Namespace
