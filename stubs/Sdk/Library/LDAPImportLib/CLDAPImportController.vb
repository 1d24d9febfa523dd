' Stand-in for the host SDK's Library.LDAPImportLib.CLDAPImportController: speed dials, accounts or
' users from a directory. The directory is a stand-in: an LDIF file the user picks.
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Library.LDAPImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.LDAPImportLib.Data

Namespace DRADEVIO.bt.psa.v2.Library.LDAPImportLib

    ''' <summary>
    ''' Runs a directory import: the user picks an LDIF file; its entries become speed dials
    ''' (displayName/cn, mail, facsimileTelephoneNumber), users (uid/cn, mail, userPassword) or
    ''' accounts (ou/cn, departmentNumber). Those the device can take (send modes asked for, keys it
    ''' doesn't have) come back in Result.DataObject.DeviceData, as many as the limit lets in.
    ''' </summary>
    Public Class CLDAPImportController

        ''' <summary>
        ''' Fill Request before calling Execute, which builds a new Result each run, so a Result
        ''' fetched before the run is not updated. Import parses the picked file's entries into a
        ''' separate device data, filters them, trims them to the limit, and only then adds them to
        ''' Result. It returns CANCEL when no file is picked or the row choice is dismissed, and
        ''' FAILED when the file can't be read. When nothing qualifies, it returns SUCCESS with no
        ''' entries.
        ''' </summary>
        Private myRequest As New CRequest
        Private myResult As New CResult

        Public ReadOnly Property Request() As CRequest
            Get
                Return myRequest
            End Get
        End Property

        Public ReadOnly Property Result() As CResult
            Get
                Return myResult
            End Get
        End Property

        ''' <summary>Runs the import of Request; Result tells how it ended.</summary>
        Public Sub Execute()
            myResult = New CResult
            myResult.Status = Import()
        End Sub

        Private Function Import() As Fixed.EStatus
            Dim strPath As String = CUserChoice.PickFile(myRequest.CommonSetting.ParentForm, "LDIF (*.ldif;*.ldf)|*.ldif;*.ldf|All files (*.*)|*.*")
            If strPath = "" Then Return Fixed.EStatus.CANCEL
            Dim entries As List(Of Dictionary(Of String, String))
            Try
                entries = CImportStandin.ReadLdif(strPath)
            Catch ex As Exception
                Return Fixed.EStatus.FAILED
            End Try

            Dim objRead As New DataObject.Device.CDeviceData
            Dim objChosen As List(Of Object)
            Select Case myRequest.ImportItem
                Case Fixed.EImportItem.ADDRESS
                    Dim sendModes As New List(Of String)
                    With myRequest.AbbrRequestItems.SendModeOptions
                        If .Email Then sendModes.Add("Email")
                        If .IFax Then sendModes.Add("Ifax")
                        If .Fax Then sendModes.Add("Fax")
                        For Each entry As Dictionary(Of String, String) In entries
                            Dim objAbbr As DataObject.Device.Address.CAbbr = CImportStandin.AbbrFromLdif(entry, .Email, .Fax, .IFax)
                            If objAbbr IsNot Nothing Then objRead.Address.AbbrCollection.Add(objAbbr)
                        Next
                    End With
                    objChosen = CImportStandin.SelectAbbr(objRead.Address.AbbrCollection, sendModes)
                Case Fixed.EImportItem.TRACK
                    For Each entry As Dictionary(Of String, String) In entries
                        Dim objTrack As DataObject.Device.UserAuth.CTrackInfo = CImportStandin.TrackFromLdif(entry)
                        If objTrack IsNot Nothing Then objRead.Authentication.TrackCollection.Add(objTrack)
                    Next
                    objChosen = CImportStandin.SelectTrack(objRead.Authentication.TrackCollection, myRequest.TrackRequestItems.TrackTypePassword, myRequest.TrackRequestItems.KeyList)
                Case Else
                    For Each entry As Dictionary(Of String, String) In entries
                        Dim objUser As DataObject.Device.UserAuth.CUserInfo = CImportStandin.UserFromLdif(entry)
                        If objUser IsNot Nothing Then objRead.Authentication.UserCollection.Add(objUser)
                    Next
                    objChosen = CImportStandin.SelectUser(objRead.Authentication.UserCollection, myRequest.UserRequestItems.KeyList)
            End Select
            If objChosen.Count = 0 Then Return Fixed.EStatus.SUCCESS

            With myRequest.ImportLimitSetting
                If .Limit = Fixed.ELimit.WITH_LIMIT_LIST Then
                    Dim blnFromSelectedRow As Boolean, intCount As Integer
                    If Not CImportStandin.ChooseStartRow(myRequest.CommonSetting.ParentForm, myRequest.CommonSetting.MessageBoxTitle, _
                                                         .ListStartRowCount, .ListSelectRowCount, blnFromSelectedRow, intCount) Then
                        Return Fixed.EStatus.CANCEL
                    End If
                    myResult.LimitListSelect = If(blnFromSelectedRow, Fixed.ELimitListSelect.SELECT_START_ROW_ON, Fixed.ELimitListSelect.SELECT_START_ROW_OFF)
                    CImportStandin.Limit(objChosen, intCount)
                Else
                    CImportStandin.Limit(objChosen, .LimitMaxRowCount)
                End If
            End With

            With myResult.DataObject.DeviceData
                For Each objItem As Object In objChosen
                    Select Case myRequest.ImportItem
                        Case Fixed.EImportItem.ADDRESS
                            .Address.AbbrCollection.Add(objItem)
                        Case Fixed.EImportItem.TRACK
                            .Authentication.TrackCollection.Add(objItem)
                        Case Else
                            .Authentication.UserCollection.Add(objItem)
                    End Select
                Next
            End With
            Return Fixed.EStatus.SUCCESS
        End Function

    End Class

End Namespace
