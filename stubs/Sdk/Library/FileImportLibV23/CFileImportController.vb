' Stand-in for the host SDK's Library.FileImportLibV23.CFileImportController: chooses the entries
' to import from the data an older-format file import read.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data

Namespace DRADEVIO.bt.psa.v2.Library.FileImportLibV23

    ''' <summary>
    ''' Chooses, from the request's ImportData.Device.DeviceDataB02, the entries of its ImportItem
    ''' that the device can take: speed dials of the send modes asked for, accounts and users whose
    ''' keys the device doesn't have yet; as many as the limit lets in (for a list, the user says
    ''' whether from the selected row). They come back in DataObjectV23.DeviceData.
    ''' </summary>
    Public Class CFileImportController

        Public Function Execute(ByVal objRequest As CRequest) As CResult
            Dim objResult As New CResult
            objResult.FileClass = objRequest.ImportData.FileClass
            Dim objSource As DataObjectV23.Device.CDeviceData = objRequest.ImportData.Device.DeviceDataB02
            Dim objChosen As List(Of Object)

            Select Case objRequest.ImportItem
                Case Fixed.EImportItem.ADDRESS
                    Dim sendModes As New List(Of String)
                    With objRequest.AbbrRequestItems.SendModeOptions
                        If .Email Then sendModes.Add("Email")
                        If .IFax Then sendModes.Add("Ifax")
                        If .Fax Then sendModes.Add("Fax")
                        If .Ftp Then sendModes.Add("Ftp")
                        If .Smb Then sendModes.Add("Smb")
                        If .SipFax Then sendModes.Add("SipFax")
                        If .IPAddressFax Then sendModes.Add("IPAddressFax")
                    End With
                    objChosen = CImportStandin.SelectAbbr(objSource.Address.AbbrCollection, sendModes)
                Case Fixed.EImportItem.TRACK
                    objChosen = CImportStandin.SelectTrack(objSource.Authentication.TrackCollection, objRequest.TrackRequestItems.TrackTypePassword, objRequest.TrackRequestItems.KeyList)
                Case Else
                    objChosen = CImportStandin.SelectUser(objSource.Authentication.UserCollection, objRequest.UserRequestItems.KeyList)
            End Select
            If objChosen.Count = 0 Then
                objResult.Status = Fixed.EStatus.FAILED_FILE_DATA_NOTHING
                Return objResult
            End If

            With objRequest.ImportLimitSetting
                If .Limit = Fixed.ELimit.WITH_LIMIT_LIST Then
                    Dim blnFromSelectedRow As Boolean, intCount As Integer
                    If Not CImportStandin.ChooseStartRow(objRequest.CommonSetting.ParentForm, objRequest.CommonSetting.MessageBoxTitle, _
                                                         .ListStartRowCount, .ListSelectRowCount, blnFromSelectedRow, intCount) Then
                        objResult.Status = Fixed.EStatus.CANCEL
                        Return objResult
                    End If
                    objResult.LimitListSelect = If(blnFromSelectedRow, Fixed.ELimitListSelect.SELECT_START_ROW_ON, Fixed.ELimitListSelect.SELECT_START_ROW_OFF)
                    CImportStandin.Limit(objChosen, intCount)
                Else
                    CImportStandin.Limit(objChosen, .LimitMaxRowCount)
                End If
            End With

            With objResult.DataObjectV23.DeviceData
                For Each objItem As Object In objChosen
                    Select Case objRequest.ImportItem
                        Case Fixed.EImportItem.ADDRESS
                            .Address.AbbrCollection.Add(objItem.Copy())
                        Case Fixed.EImportItem.TRACK
                            .Authentication.TrackCollection.Add(objItem.Copy())
                        Case Else
                            .Authentication.UserCollection.Add(objItem.Copy())
                    End Select
                Next
            End With
            objResult.Status = Fixed.EStatus.SUCCESS
            Return objResult
        End Function

    End Class

End Namespace
