Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth

    ''' <summary>Definition tree of a user's counters (DataObjectV23 UserAuth.Parameter.CAuthCounter).</summary>
    Public Class CAuthCounter
        ''' <summary>
        ''' The four counter lists share the nested CCounterList type, and the size list uses
        ''' CSizeCounterList; each field is its own instance, created at construction. A list holds
        ''' one ArraySize item and one entry-shaped item rather than an array, so one set of items
        ''' describes every entry.
        ''' </summary>
        Public AuthNo As New CDefineItem
        Public UserType As New CDefineItem
        Public TotalCounterList As New CCounterList
        Public CopyCounterList As New CCounterList
        Public PrintCounterList As New CCounterList
        Public ScanFaxCounterList As New CCounterList
        Public TotalSizeCounterList As New CSizeCounterList

        Public Class CCounterList
            Public ArraySize As New CDefineItem
            Public Counter As New CCounter
        End Class

        Public Class CCounter
            Public CounterType As New CDefineItem
            Public Count As New CDefineItem
        End Class

        Public Class CSizeCounterList
            Public ArraySize As New CDefineItem
            Public SizeCounter As New CSizeCounter
        End Class

        Public Class CSizeCounter
            Public SizeCode As New CDefineItem
            Public Count As New CDefineItem
        End Class
    End Class

End Namespace
