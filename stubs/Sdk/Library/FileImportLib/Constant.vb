' Stand-in for the host SDK's Library.FileImportLib.Constant.Fixed: the values of a file import's
' request and result (older, V2.0 data format).

Namespace DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant

    Public Class Fixed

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
            FAILED_FILE_EMPTY
            FAILED_FILE_DATA_NOTHING
            FAILED_FILE_FORMAT
            FAILED_FILE_SELECT
            FAILED_FILE_USING
            FAILED_FILE_UNMATCHPASSWORD
            ''' <summary>The file was read; its entries are handed on (GetDevice) for the caller to choose from.</summary>
            RETURN_WITHOUT_WINDOW
            ''' <summary>The entries were chosen here; they are in DataObject.DeviceData.</summary>
            RETURN_WITH_WINDOW
        End Enum

        ''' <summary>Where a list import puts the entries.</summary>
        Public Enum ELimitListSelect
            ''' <summary>From the top of the list.</summary>
            SELECT_START_ROW_OFF
            ''' <summary>From the selected row.</summary>
            SELECT_START_ROW_ON
        End Enum

        ''' <summary>The kind of file read.</summary>
        Public Enum EFileClass
            ''' <summary>Tab text.</summary>
            TEXT
            ''' <summary>A device's data file.</summary>
            BIN
        End Enum

    End Class

End Namespace
