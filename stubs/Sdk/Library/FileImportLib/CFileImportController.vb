' Stand-in for the host SDK's Library.FileImportLib.CFileImportController: the user picks a file,
' and its entries come back as older-format (V2.0) data objects.
Imports System.IO
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data

Namespace DRADEVIO.bt.psa.v2.Library.FileImportLib

    ''' <summary>
    ''' Runs a file import: the user picks a tab text file (what the plug-in's tab text export
    ''' writes), whose rows become the speed dials, accounts or users of the request's ImportItem,
    ''' or a device's data file (a stand-in device file, BIN). What was read comes back for the
    ''' caller to choose from (RETURN_WITHOUT_WINDOW): in the older format (DataObject, its
    ''' DeviceDataB02) under the older format's key, and a device's data file also as it is under
    ''' the request's VersionKey.
    ''' </summary>
    Public Class CFileImportController

        ''' <summary>Runs the import of the request: its dialogs are owned by CommonSetting.ParentForm.</summary>
        Public Function Execute(ByVal objRequest As CRequest) As CResult
            Dim objResult As New CResult
            objResult.Status = Read(objRequest, objResult)
            objRequest.ImportData.FileClass = objResult.FileClass
            Return objResult
        End Function

        Private Function Read(ByVal objRequest As CRequest, ByVal objResult As CResult) As Fixed.EStatus
            Dim strPath As String = CUserChoice.PickFile(objRequest.CommonSetting.ParentForm, "Tab text (*.txt)|*.txt|Device data (*.xml)|*.xml|All files (*.*)|*.*")
            If strPath = "" Then Return Fixed.EStatus.CANCEL
            If Not File.Exists(strPath) Then Return Fixed.EStatus.FAILED_FILE_SELECT

            Dim bytData As Byte()
            Try
                Using objStream As New FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Using objMemory As New MemoryStream
                        objStream.CopyTo(objMemory)
                        bytData = objMemory.ToArray()
                    End Using
                End Using
            Catch ex As IOException
                Return Fixed.EStatus.FAILED_FILE_USING
            Catch ex As UnauthorizedAccessException
                Return Fixed.EStatus.FAILED_FILE_SELECT
            End Try
            If bytData.Length = 0 Then Return Fixed.EStatus.FAILED_FILE_EMPTY

            Dim objDeviceFile As CDeviceFile = CXmlStore.Load(Of CDeviceFile)(strPath)
            If objDeviceFile IsNot Nothing Then
                objResult.FileClass = Fixed.EFileClass.BIN
                Dim objLoaded As DataObjectV23.CDevice = objDeviceFile.ToLoaded()
                objResult.DataObject = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(objLoaded)
                objResult.AddDevice(objResult.DataObject.Key, objResult.DataObject)
                If Not String.IsNullOrEmpty(objRequest.VersionKey) Then objResult.AddDevice(objRequest.VersionKey, objLoaded)
                Return Fixed.EStatus.RETURN_WITHOUT_WINDOW
            End If

            objResult.FileClass = Fixed.EFileClass.TEXT
            Dim rows As List(Of String()) = CImportStandin.ReadTabRows(Encoding.Default.GetString(bytData))
            If rows.Count = 0 Then Return Fixed.EStatus.FAILED_FILE_DATA_NOTHING

            Dim objDevice As DataObject.CDevice = objResult.DataObject
            With objDevice.DeviceDataB02
                For Each cols As String() In rows
                    Select Case objRequest.ImportItem
                        Case Fixed.EImportItem.ADDRESS
                            Dim objAbbr As DataObject.Device.Address.CAbbr = CImportStandin.AbbrFromRow(cols)
                            If objAbbr Is Nothing Then Return Fixed.EStatus.FAILED_FILE_FORMAT
                            .Address.AbbrCollection.Add(objAbbr)
                        Case Fixed.EImportItem.TRACK
                            Dim objTrack As DataObject.Device.UserAuth.CTrackInfo = CImportStandin.TrackFromRow(cols, objRequest.TrackRequestItems.TrackTypePassword)
                            If objTrack Is Nothing Then Return Fixed.EStatus.FAILED_FILE_FORMAT
                            .Authentication.TrackCollection.Add(objTrack)
                        Case Fixed.EImportItem.USER
                            Dim objUser As DataObject.Device.UserAuth.CUserInfo = CImportStandin.UserFromRow(cols)
                            If objUser Is Nothing Then Return Fixed.EStatus.FAILED_FILE_FORMAT
                            .Authentication.UserCollection.Add(objUser)
                    End Select
                Next
            End With
            objResult.AddDevice(objDevice.Key, objDevice)
            Return Fixed.EStatus.RETURN_WITHOUT_WINDOW
        End Function

    End Class

End Namespace
