Namespace Define

    ''' <summary>
    ''' One entry of Validater.ErrorLists: an item that failed its definition, recorded by
    ''' CommonCheck.setErrorItem with the error state at that moment. Only the ErrorItem_ field of
    ''' the failing item's area is set.
    ''' </summary>
    Public Class ErrorListItem

#Region "エラー情報"
        Public ErrorStatus As Constant.Fixed.ERR_STATUS
        Public ErrorFormatPatternValue As String = ""
        ''' <summary>The zero-based list position the error belongs to (for list entries).</summary>
        Public ErrorArrayPoint As Integer

        Public ErrorItem_PROGRAM_KEY As Constant.Fixed.PROGRAM_KEY
        Public ErrorItem_TCPIP_GENERAL As Constant.Fixed.TCPIP_GENERAL
        Public ErrorItem_TCP_SOCKET As Constant.Fixed.TCP_SOCKET
        Public ErrorItem_WINDOWS_NETWORK As Constant.Fixed.WINDOWS_NETWORK
        Public ErrorItem_ADMIN As Constant.Fixed.ADMIN
        Public ErrorItem_DATE_TIME As Constant.Fixed.DATE_TIME
        Public ErrorItem_FAX As Constant.Fixed.FAX
        Public ErrorItem_POWER As Constant.Fixed.POWER
        Public ErrorItem_WEEKLY_TIMER As Constant.Fixed.WEEKLY_TIMER
        Public ErrorItem_WORKING_DAY_SETTING As Constant.Fixed.WORKING_DAY_SETTING
#End Region

        ''' <summary>Takes the current error state of Validater.</summary>
        Public Sub New()
            ErrorStatus = Validater.ErrorStatus
            ErrorFormatPatternValue = Validater.ErrorFormatPatternValue
            ErrorArrayPoint = Validater.ErrorArrayPoint
        End Sub

    End Class

End Namespace
