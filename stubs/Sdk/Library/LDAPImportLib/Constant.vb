' Stand-in for the host SDK's Library.LDAPImportLib.Constant.Fixed: the values of a directory
' import's request and result.

Namespace DRADEVIO.bt.psa.v2.Library.LDAPImportLib.Constant

    Public Class Fixed

        ''' <summary>The registry hive of the directory settings.</summary>
        Public Enum ERegistryHKEYPlace
            HKEY_LOCAL_MACHINE
            HKEY_CURRENT_USER
        End Enum

        ''' <summary>How many entries may be imported.</summary>
        Public Enum ELimit
            ''' <summary>Into a list's free rows: ListStartRowCount from the top, ListSelectRowCount from the selected row.</summary>
            WITH_LIMIT_LIST
            ''' <summary>At most LimitMaxRowCount entries.</summary>
            WITH_LIMIT_MAX_ROW_COUNT
        End Enum

        ''' <summary>What is imported.</summary>
        Public Enum EImportItem
            ADDRESS
            TRACK
            USER
        End Enum

        ''' <summary>How the import ended.</summary>
        Public Enum EStatus
            SUCCESS
            CANCEL
            FAILED
        End Enum

        ''' <summary>Where a list import puts the entries.</summary>
        Public Enum ELimitListSelect
            ''' <summary>From the top of the list.</summary>
            SELECT_START_ROW_OFF
            ''' <summary>From the selected row.</summary>
            SELECT_START_ROW_ON
        End Enum

    End Class

End Namespace
