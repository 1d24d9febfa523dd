' Stand-in for the host SDK's DataObject.Device.Common.CEnumDefine (older, V2.0 format): the enums of
' the older data objects. One name for each state.

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.Common

    Public Class CEnumDefine

        ''' <summary>
        ''' The edit state of an entry in the older format. It has one state for an entry to write
        ''' (Edit), where the newer format tells a new entry from a changed one.
        ''' </summary>
        Public Enum EEditFlag
            ''' <summary>An empty slot: no entry.</summary>
            NonData
            ''' <summary>An entry as loaded, unchanged.</summary>
            NoEditData
            ''' <summary>An entry to write: new or changed.</summary>
            Edit
            ''' <summary>An entry to delete from the device.</summary>
            DeleteData
            ''' <summary>An entry whose values fail their check.</summary>
            OnError
            ''' <summary>An entry that repeats another's key.</summary>
            Duplicate
        End Enum

        ''' <summary>How a speed dial sends (its SendMode text names the same state, but FaxFolder, whose text is "Fax").</summary>
        Public Enum SendModeType
            None
            Email
            Smb
            Box
            Ifax
            ''' <summary>A fax number (SendMode "Fax").</summary>
            FaxFolder
            Abbr
            GroupAbbr
            UniversalSend
            Ftp
            SipFax
            IPAddressFax
        End Enum

    End Class

End Namespace
