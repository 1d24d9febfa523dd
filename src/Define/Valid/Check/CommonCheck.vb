Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Valid.Check

    ''' <summary>
    ''' Base of the Define.Valid.* checks: the check of one value against its definition item and
    ''' the recording of a failed item. The error state it writes is Validater's (one store), which
    ''' the checks also reach unqualified (ErrorStatus, ErrorLists, ErrorItem_*, ErrorArrayPoint).
    ''' </summary>
    Public Class CommonCheck

#Region "値チェック"
        ''' <summary>
        ''' True when strValue meets objDefineItem (Nothing: no constraint). An empty value passes
        ''' unless the item is Necessary; otherwise the constraints are tested in this order: type,
        ''' length, value range, allowed values, allowed characters. On the first failure
        ''' Validater.ErrorStatus tells why, Validater.ErrorFormatPatternValue holds the characters
        ''' that are not allowed (FormatPattern) or "", and False is returned. A pass changes no
        ''' error state.
        ''' </summary>
        Public Shared Function chkDefineItem(ByVal strValue As String, ByVal objDefineItem As CDefineItem) As Boolean

            ' A missing definition accepts anything, even Nothing, and leaves the error state as
            ' it was.
            If objDefineItem Is Nothing Then Return True
            ' Nothing is handled as an empty value, so the Necessary rule decides it and the later
            ' length and character steps never see Nothing.
            If strValue Is Nothing Then strValue = ""

            With objDefineItem
                '必須
                If strValue = "" Then
                    ' An empty value that is not required returns here before any other
                    ' constraint, so MinLength, Min or EnumValue never reject it.
                    If .Necessary Then Return setStatus(Fixed.ERR_STATUS.Necessary)
                    Return True
                End If

                '型
                Select Case .Type.ToUpperInvariant
                    ' Type names match in any case. NUMERIC wants a whole number within Long range
                    ' with at most a leading sign: "-12" passes, while "1.5", "1,000", " 12" and
                    ' "9223372036854775808" fail as Numeric. A Type other than NUMERIC or BOOLEAN
                    ' skips this step.
                    Case "NUMERIC"
                        Dim lngValue As Long
                        If Not Long.TryParse(strValue, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, lngValue) Then
                            Return setStatus(Fixed.ERR_STATUS.Numeric)
                        End If
                    Case "BOOLEAN"
                        ' Only "True" or "False" in any case passes, and "1" or "yes" fails as
                        ' Type. Callers that pass a Boolean's ToString therefore always meet this
                        ' step.
                        If Not (String.Equals(strValue, Boolean.TrueString, StringComparison.OrdinalIgnoreCase) _
                                OrElse String.Equals(strValue, Boolean.FalseString, StringComparison.OrdinalIgnoreCase)) Then
                            Return setStatus(Fixed.ERR_STATUS.Type)
                        End If
                End Select

                '桁数
                If .MinLength <> "" AndAlso strValue.Length < CInt(.MinLength) Then Return setStatus(Fixed.ERR_STATUS.MinLength)
                ' Length counts UTF-16 characters and both bounds are inclusive: with MinLength
                ' "2" and MaxLength "4", "a" fails MinLength, "abcd" passes and "abcde" fails
                ' MaxLength.
                If .MaxLength <> "" AndAlso strValue.Length > CInt(.MaxLength) Then Return setStatus(Fixed.ERR_STATUS.MaxLength)

                '範囲
                If .Min <> "" OrElse .Max <> "" Then
                    Dim decValue As Decimal
                    ' A range makes the value numeric even when Type is not NUMERIC.
                    ' NumberStyles.Number also admits a decimal point, thousands separators and
                    ' surrounding spaces, so "1,000" can pass here though the NUMERIC step above
                    ' would reject it.
                    If Not Decimal.TryParse(strValue, NumberStyles.Number, CultureInfo.InvariantCulture, decValue) Then
                        Return setStatus(Fixed.ERR_STATUS.Numeric)
                    End If
                    ' Bounds are inclusive: with Min "1" and Max "99", "1" and "99" pass, "0"
                    ' fails MinValue and "100" fails MaxValue.
                    If .Min <> "" AndAlso decValue < Decimal.Parse(.Min, CultureInfo.InvariantCulture) Then Return setStatus(Fixed.ERR_STATUS.MinValue)
                    If .Max <> "" AndAlso decValue > Decimal.Parse(.Max, CultureInfo.InvariantCulture) Then Return setStatus(Fixed.ERR_STATUS.MaxValue)
                End If

                '列挙値
                If .EnumValue IsNot Nothing AndAlso .EnumValue.Length > 0 Then
                    Dim blnFound As Boolean = False
                    For Each strEnum As String In .EnumValue
                        ' Matching is ordinal and ignores case, so "ON" meets an allowed value
                        ' "on". An empty list means no restriction.
                        If String.Equals(strValue, strEnum, StringComparison.OrdinalIgnoreCase) Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFound Then Return setStatus(Fixed.ERR_STATUS.EnumValue)
                End If

                '使用可能文字
                If .FormatPattern <> "" Then
                    ' The anchored pattern is tried on each character alone, so it must describe
                    ' one allowed character, such as a character class. A pattern that needs
                    ' several characters in a row matches none of them.
                    Dim objPattern As New Regex("^" & .FormatPattern & "$")
                    Dim objNotAllowed As New StringBuilder
                    For Each chrValue As Char In strValue
                        ' Each bad character is kept once, in order of first appearance: with
                        ' pattern "[a-z]", the value "a b!b" gives " !".
                        If Not objPattern.IsMatch(chrValue.ToString) AndAlso objNotAllowed.ToString.IndexOf(chrValue) < 0 Then
                            objNotAllowed.Append(chrValue)
                        End If
                    Next
                    If objNotAllowed.Length > 0 Then
                        ' setStatus clears ErrorFormatPatternValue, so the characters must be
                        ' stored after it.
                        setStatus(Fixed.ERR_STATUS.FormatPattern)
                        Validater.ErrorFormatPatternValue = objNotAllowed.ToString
                        Return False
                    End If
                End If
            End With

            ' A pass writes nothing, so ErrorStatus may still hold the reason of an earlier
            ' failure.
            Return True

        End Function

        ''' <summary>Records why a value failed; always False.</summary>
        Private Shared Function setStatus(ByVal enumErrorStatus As Fixed.ERR_STATUS) As Boolean
            Validater.ErrorStatus = enumErrorStatus
            ' Cleared so a failure of another kind does not show characters left by an earlier
            ' FormatPattern failure.
            Validater.ErrorFormatPatternValue = ""
            Return False
        End Function
#End Region

#Region "エラー項目の登録"
        ''' <summary>
        ''' setErrorItem adds the failed item to Validater.ErrorLists with the current ErrorStatus,
        ''' ErrorFormatPatternValue and ErrorArrayPoint; one overload per area.
        ''' </summary>
        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.PROGRAM_KEY)
            ' Each call adds a new entry, so failures keep piling up in ErrorLists until Init
            ' clears it. The overload is chosen by the enum type of the argument, and it sets only
            ' that area's field.
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_PROGRAM_KEY = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.TCPIP_GENERAL)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_TCPIP_GENERAL = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.TCP_SOCKET)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_TCP_SOCKET = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.WINDOWS_NETWORK)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_WINDOWS_NETWORK = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.ADMIN)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_ADMIN = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.DATE_TIME)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_DATE_TIME = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.FAX)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_FAX = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.POWER)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_POWER = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.WEEKLY_TIMER)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_WEEKLY_TIMER = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub

        ''' <summary>
        ''' As in every overload here, only the ErrorItem_ field that matches the argument's enum
        ''' type is assigned, and the other fields are not set here.
        ''' </summary>
        Protected Shared Sub setErrorItem(ByVal enumItem As Fixed.WORKING_DAY_SETTING)
            Dim objItem As New ErrorListItem
            objItem.ErrorItem_WORKING_DAY_SETTING = enumItem
            Validater.ErrorLists.Add(objItem)
        End Sub
#End Region

    End Class

End Namespace
