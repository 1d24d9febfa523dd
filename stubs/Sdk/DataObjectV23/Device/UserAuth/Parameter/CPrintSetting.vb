' Stand-in for the host SDK's DataObjectV23 (Device.UserAuth.Parameter.CTotalPrint, CColorPrint,
' CBwPrint, CColorSend, CFunctionLimit).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

    ''' <summary>The page limit on all prints (colour and black and white together).</summary>
    Public Class CTotalPrint
        Inherits CDataObject(Of CTotalPrint)

        Public IsLimitOn As Boolean = False
        ''' <summary>The page limit, as a number in text.</summary>
        Public Limit As String = "0"

        ''' <summary>Limit as a number; 0 when Limit is not a number.</summary>
        Public ReadOnly Property LimitValue() As Integer
            Get
                Return CPrintLimit.ValueOf(Limit)
            End Get
        End Property

    End Class

    ''' <summary>Colour printing: allowed or not, and its page limit.</summary>
    Public Class CColorPrint
        Inherits CDataObject(Of CColorPrint)

        Public IsPrint As Boolean = False
        Public IsLimitOn As Boolean = False
        ''' <summary>The page limit, as a number in text.</summary>
        Public Limit As String = "0"

        ''' <summary>Limit as a number; 0 when Limit is not a number.</summary>
        Public ReadOnly Property LimitValue() As Integer
            Get
                Return CPrintLimit.ValueOf(Limit)
            End Get
        End Property

    End Class

    ''' <summary>Black and white printing: allowed or not, and its page limit.</summary>
    Public Class CBwPrint
        Inherits CDataObject(Of CBwPrint)

        Public IsPrint As Boolean = False
        Public IsLimitOn As Boolean = False
        ''' <summary>The page limit, as a number in text.</summary>
        Public Limit As String = "0"

        ''' <summary>Limit as a number; 0 when Limit is not a number.</summary>
        Public ReadOnly Property LimitValue() As Integer
            Get
                Return CPrintLimit.ValueOf(Limit)
            End Get
        End Property

    End Class

    ''' <summary>Colour sending (scan to colour) allowed or not.</summary>
    Public Class CColorSend
        Inherits CDataObject(Of CColorSend)

        Public IsSend As Boolean = False

    End Class

    ''' <summary>The functions a user may use.</summary>
    Public Class CFunctionLimit
        Inherits CDataObject(Of CFunctionLimit)

        Public IsEnableCopy As Boolean = False
        Public IsEnableScan As Boolean = False
        Public IsEnableFaxSend As Boolean = False
        Public IsEnableBox As Boolean = False
        Public IsEnablePrint As Boolean = False
        Public IsEnablePrintSend As Boolean = False

    End Class

    ''' <summary>Stand-in helper (not an SDK name): a limit text as a number.</summary>
    Friend NotInheritable Class CPrintLimit

        Private Sub New()
        End Sub

        Public Shared Function ValueOf(ByVal strLimit As String) As Integer
            Dim intValue As Integer
            If Integer.TryParse(strLimit, intValue) Then Return intValue
            Return 0
        End Function

    End Class

End Namespace
