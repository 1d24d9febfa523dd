' Turns a validation error status into the name of a message resource, for classes that derive
' from CommonBase.
Namespace Utility
    Public Class CommonBase

        ''' <summary>
        ''' Returns a resource key name, not message text, so the caller still has to resolve it. It
        ''' is Protected and Shared, so derived classes can reach it without an instance.
        ''' </summary>
        Protected Shared Function getResource(ByVal enumErrorStatus As Define.Constant.Fixed.ERR_STATUS, _
                                              ByVal strFormatPatternValue As String) As String
            Select Case enumErrorStatus
                Case Define.Constant.Fixed.ERR_STATUS.EnumValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.FormatPattern
                    ' strFormatPatternValue is read only for FormatPattern, and both of its
                    ' branches return the same key as every other listed status.
                    If strFormatPatternValue = "" Then
                        Return "ValidateError_Neccesary"
                    Else
                        Return "ValidateError_Neccesary"
                    End If
                Case Define.Constant.Fixed.ERR_STATUS.MaxLength
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MaxValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MinLength
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MinValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Necessary
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Numeric
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.System
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Type
                    Return "ValidateError_Neccesary"
                ' A status not listed above, including a value outside the enum, returns an empty
                ' string instead of a key.
                Case Else
                    Return ""
            End Select
        End Function

    End Class
End Namespace
