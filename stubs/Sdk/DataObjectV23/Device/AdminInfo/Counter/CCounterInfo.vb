' Stand-in for the host SDK's DataObjectV23 (Device.AdminInfo.Counter: the device's counters).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter

    ''' <summary>The device's counters.</summary>
    Public Class CCounterInfo
        Inherits CDataObject(Of CCounterInfo)

        Public TotalCounterInfoList As New CTotalCounterInfoList
        Public CopyCounterInfoList As New CCopyCounterInfoList
        Public PrintCounterInfoList As New CPrintCounterInfoList
        Public ScanFaxCounterInfoList As New CScanFaxCounterInfoList
        Public DetailCounterInfo As New CDetailCounterInfo

    End Class

    ''' <summary>The detailed counters: by mode and by paper size.</summary>
    Public Class CDetailCounterInfo
        Inherits CDataObject(Of CDetailCounterInfo)

        Public ModeCounterInfoList As New CModeCounterInfoList
        Public BySizeCounterInfoList As New CBySizeCounterInfoList

    End Class

    ''' <summary>
    ''' Stand-in helper (not an SDK name): a list of counts by counter type, the type stored by
    ''' its enum name.
    ''' </summary>
    Public MustInherit Class CCounterInfoList(Of TSelf As CCounterInfoList(Of TSelf))
        Inherits CDataCollection(Of CTypeCounterInfo, TSelf)

        ''' <summary>The count of the type named; -1 when the list has none of it.</summary>
        Protected Function CountOf(ByVal strCounterType As String) As Long
            For Each objItem As CTypeCounterInfo In Me
                If objItem.CounterType = strCounterType Then
                    Dim lngCount As Long
                    If Long.TryParse(objItem.Count, lngCount) Then Return lngCount
                    Return -1
                End If
            Next
            Return -1
        End Function

    End Class

    ''' <summary>The total counters.</summary>
    Public Class CTotalCounterInfoList
        Inherits CCounterInfoList(Of CTotalCounterInfoList)

        Public Enum ETotalCounterType2
            TotalAndCopiesOrPrints
            SidedTotal
            DocumentCount
            PaperCount
            TotalCopiesAndPrints11Large
        End Enum

        ''' <summary>The count of the type; -1 when the device reports none.</summary>
        Public Function GetByType(ByVal eType As ETotalCounterType2) As Long
            Return CountOf(eType.ToString())
        End Function

    End Class

    ''' <summary>The copy counters by colour.</summary>
    Public Class CCopyCounterInfoList
        Inherits CCounterInfoList(Of CCopyCounterInfoList)

        Public Enum ETotalCopyCounterType
            FullColor
            SingleColor
            TwoColor
            Bw
        End Enum

        ''' <summary>The count of the type; -1 when the device reports none.</summary>
        Public Function GetByType(ByVal eType As ETotalCopyCounterType) As Long
            Return CountOf(eType.ToString())
        End Function

    End Class

    ''' <summary>The print counters by colour.</summary>
    Public Class CPrintCounterInfoList
        Inherits CCounterInfoList(Of CPrintCounterInfoList)

        Public Enum ETotalPrintCounterType
            FullColor
            SingleColor
            TwoColor
            Bw
        End Enum

        ''' <summary>The count of the type; -1 when the device reports none.</summary>
        Public Function GetByType(ByVal eType As ETotalPrintCounterType) As Long
            Return CountOf(eType.ToString())
        End Function

    End Class

    ''' <summary>The scan and fax counters.</summary>
    Public Class CScanFaxCounterInfoList
        Inherits CCounterInfoList(Of CScanFaxCounterInfoList)

        Public Enum ETotalScanFaxCounterType
            FullColorScan
            BwScan
            FaxSend
            FaxReceive
        End Enum

        ''' <summary>The count of the type; -1 when the device reports none.</summary>
        Public Function GetByType(ByVal eType As ETotalScanFaxCounterType) As Long
            Return CountOf(eType.ToString())
        End Function

    End Class

    ''' <summary>The counters by function mode.</summary>
    Public Class CModeCounterInfoList
        Inherits CCounterInfoList(Of CModeCounterInfoList)
    End Class

    ''' <summary>The counters by paper size and type.</summary>
    Public Class CBySizeCounterInfoList
        Inherits CDataCollection(Of CBySizeCounterInfo, CBySizeCounterInfoList)
    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.Parameter

    ''' <summary>One count of one counter type (the type by its enum name).</summary>
    Public Class CTypeCounterInfo
        Inherits CDataObject(Of CTypeCounterInfo)

        Public CounterType As String = ""
        Public Count As String = "0"

    End Class

    ''' <summary>One count of one paper size and paper type.</summary>
    Public Class CBySizeCounterInfo
        Inherits CDataObject(Of CBySizeCounterInfo)

        Public SizeCode As String = ""
        Public PaperType As String = ""
        Public Count As String = "0"

    End Class

End Namespace
