' Stand-in for the host SDK's DataObjectV23 (Device.UserAuth.Parameter.CTrackCounter, CAuthCounter
' and their counter lists).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

    ''' <summary>One account's counters.</summary>
    Public Class CTrackCounter
        Inherits CDataObject(Of CTrackCounter)

        Public TrackID As String = ""
        Public TrackType As String = ""
        ''' <summary>The page counts by type: "Total", "FullColor", "Bw".</summary>
        Public TotalCounterList As New CCounterList

        Public ReadOnly Property TotalCounter() As String
            Get
                Return TotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        Public ReadOnly Property ColorCounter() As String
            Get
                Return TotalCounterList.GetCounterValue("FullColor")
            End Get
        End Property

        Public ReadOnly Property BwCounter() As String
            Get
                Return TotalCounterList.GetCounterValue("Bw")
            End Get
        End Property

        ''' <summary>Every field back to a new object's value (no counts).</summary>
        Public Sub SetDefault()
            ResetFields()
        End Sub

    End Class

    ''' <summary>One user's counters.</summary>
    Public Class CAuthCounter
        Inherits CDataObject(Of CAuthCounter)

        Public AuthNo As String = ""
        Public UserType As String = ""
        ''' <summary>The page counts by type: "Total", "FullColor", "Bw".</summary>
        Public TotalCounterList As New CCounterList
        Public CopyCounterList As New CCounterList
        Public PrintCounterList As New CCounterList
        Public ScanFaxCounterList As New CCounterList
        Public TotalSizeCounterList As New CSizeCounterList

        Public ReadOnly Property TotalCounter() As String
            Get
                Return TotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        Public ReadOnly Property ColorCounter() As String
            Get
                Return TotalCounterList.GetCounterValue("FullColor")
            End Get
        End Property

        Public ReadOnly Property BwCounter() As String
            Get
                Return TotalCounterList.GetCounterValue("Bw")
            End Get
        End Property

        ''' <summary>Every field back to a new object's value (no counts).</summary>
        Public Sub SetDefault()
            ResetFields()
        End Sub

    End Class

    ''' <summary>One count of one counter type.</summary>
    Public Class CCounter
        Inherits CDataObject(Of CCounter)

        Public CounterType As String = ""
        Public Count As String = "0"

    End Class

    Public Class CCounterList
        Inherits CDataCollection(Of CCounter, CCounterList)

        ''' <summary>The count of the counter type named; "0" when the list has none of it.</summary>
        Public Function GetCounterValue(ByVal strCounterType As String) As String
            For Each objCounter As CCounter In Me
                If objCounter.CounterType = strCounterType Then Return objCounter.Count
            Next
            Return "0"
        End Function

    End Class

    ''' <summary>One count of one paper size.</summary>
    Public Class CSizeCounter
        Inherits CDataObject(Of CSizeCounter)

        Public SizeCode As String = ""
        Public Count As String = "0"

    End Class

    Public Class CSizeCounterList
        Inherits CDataCollection(Of CSizeCounter, CSizeCounterList)
    End Class

End Namespace
