' Stand-in for the host SDK's DataObjectV23.Device.Common.CEnumDefine: the enums of the data objects.
' One name for each state; the other parts of this class are in the files beside this one.

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

    Partial Public Class CEnumDefine

        ''' <summary>The edit state of an entry or a setting against the data as loaded.</summary>
        Public Enum EEditFlag
            ''' <summary>An empty slot: no entry.</summary>
            NonData
            ''' <summary>An entry as loaded, unchanged.</summary>
            NoEditData
            ''' <summary>A new entry, not on the device yet.</summary>
            CreateData
            ''' <summary>An entry changed since it was loaded.</summary>
            UpdateData
            ''' <summary>An entry to delete from the device.</summary>
            DeleteData
            ''' <summary>An entry whose values fail their check.</summary>
            OnError
            ''' <summary>An entry that repeats another's key (name, password).</summary>
            Duplicate
        End Enum

    End Class

End Namespace
