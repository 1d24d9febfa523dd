' Stand-in for the host SDK's Library.DeviceImportLib.Constant.Fixed: the values of an import from
' an older device's request and result.

Namespace DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant

    Public Class Fixed

        ''' <summary>How many entries may be imported.</summary>
        Public Enum ELimit
            ''' <summary>Into a list's free rows: ListStartRowCount from the top, ListSelectRowCount from the selected row.</summary>
            ListTo
            ''' <summary>At most LimitMaxRowCount entries.</summary>
            ListCountOnly
        End Enum

        ''' <summary>What is imported.</summary>
        Public Enum EImportItem
            Addresses
            Track
        End Enum

        ''' <summary>How the import ended.</summary>
        Public Enum EStatus
            OK
            NG
            Cancel
        End Enum

        ''' <summary>Where a list import puts the entries.</summary>
        Public Enum ELimitListSelect
            ''' <summary>From the top of the list.</summary>
            All
            ''' <summary>From the selected row.</summary>
            One
        End Enum

    End Class

End Namespace
