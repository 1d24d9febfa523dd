Namespace Define.Objects.Defines.Parameter

    ''' <summary>
    ''' One leaf of a definition tree: the constraints one data value must meet. A new item has no
    ''' constraint; Validater.Init fills the items the definitions file names. The numeric limits
    ''' are text, "" meaning no limit (callers test them with IsNumeric).
    ''' </summary>
    Public Class CDefineItem

#Region "定義値"
        ''' <summary>An empty value fails (ERR_STATUS.Necessary).</summary>
        Public Necessary As Boolean = False
        ''' <summary>
        ''' "" (any text), "Numeric" (a whole number, ERR_STATUS.Numeric) or "Boolean" ("True" or
        ''' "False" in any letter case, ERR_STATUS.Type).
        ''' </summary>
        Public Type As String = ""
        ''' <summary>Fewest characters.</summary>
        Public MinLength As String = ""
        ''' <summary>Most characters.</summary>
        Public MaxLength As String = ""
        ''' <summary>Smallest number.</summary>
        Public Min As String = ""
        ''' <summary>Largest number (for a list's ArraySize: the most entries).</summary>
        Public Max As String = ""
        ''' <summary>The values allowed (any letter case); empty allows any.</summary>
        Public EnumValue As String() = New String() {}
        ''' <summary>
        ''' A regular-expression character class every character must match, e.g. "[0-9*#]";
        ''' "" allows any character.
        ''' </summary>
        Public FormatPattern As String = ""
#End Region

    End Class

End Namespace
