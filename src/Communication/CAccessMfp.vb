' Declares three matching enumerations, each with the values 0, 1 and 2, naming where a setting is
' loaded from or that it is not set.
Namespace Communication
Public Class CAccessMfp
    Public Enum Admin
        FromDevice = 0
        FromCashFile = 1
        NoSetting = 2
    End Enum

    Public Enum Auth
        FromDevice = 0
        FromCashFile = 1
        NoSetting = 2
    End Enum

    Public Enum Abbr
        FromDevice = 0
        FromCashFile = 1
        NoSetting = 2
    End Enum

End Class
End Namespace
