' Stand-in for the host SDK's Library.DeviceImportLib.CDeviceImportController: speed dials or
' accounts from an older device. The device is a stand-in: the stand-in device file of the address
' the user gives (SdkLibV23's CDeviceFile).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data

Namespace DRADEVIO.bt.psa.v2.Library.DeviceImportLib

    ''' <summary>
    ''' Runs an import from an older device: the user gives its address; its data, in the older
    ''' format, gives the speed dials or accounts that the device can take (send modes asked for,
    ''' keys it doesn't have), as many as the limit lets in, in Result.DataObject.DeviceData.
    ''' </summary>
    Public Class CDeviceImportController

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
            Dim strAddress As String = CUserChoice.AskText(myRequest.CommonSetting.ParentForm, "Address of the device to import from:", myRequest.CommonSetting.MessageBoxTitle)
            If strAddress = "" Then Return Fixed.EStatus.Cancel
            ' The device folder is PSA_DEVICE_FOLDER (or Devices in the current folder): no data folder reaches this library.
            Dim objFile As CDeviceFile = CDeviceFile.Open(Nothing, strAddress)
            If objFile Is Nothing Then Return Fixed.EStatus.NG
            Dim objRead As DataObject.CDevice = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(objFile.ToLoaded())

            Dim objChosen As List(Of Object)
            If myRequest.ImportItem = Fixed.EImportItem.Addresses Then
                Dim sendModes As New List(Of String)
                With myRequest.AbbrRequestItems.SendModeOptions
                    If .Email Then sendModes.Add("Email")
                    If .IFax Then sendModes.Add("Ifax")
                    If .Fax Then sendModes.Add("Fax")
                    If .FTP Then sendModes.Add("Ftp")
                    If .SMB Then sendModes.Add("Smb")
                End With
                objChosen = CImportStandin.SelectAbbr(objRead.DeviceData.Address.AbbrCollection, sendModes)
                If Not myRequest.AbbrRequestItems.SendModeOptions.IsJapan Then CImportStandin.ConvertSearchKeys(objChosen)
            Else
                objChosen = CImportStandin.SelectTrack(objRead.DeviceData.Authentication.TrackCollection, myRequest.TrackRequestItems.TrackTypePassword, myRequest.TrackRequestItems.KeyList)
            End If
            If objChosen.Count = 0 Then Return Fixed.EStatus.OK

            With myRequest.ImportLimitSetting
                If .Limit = Fixed.ELimit.ListTo Then
                    Dim blnFromSelectedRow As Boolean, intCount As Integer
                    If Not CImportStandin.ChooseStartRow(myRequest.CommonSetting.ParentForm, myRequest.CommonSetting.MessageBoxTitle, _
                                                         .ListStartRowCount, .ListSelectRowCount, blnFromSelectedRow, intCount) Then
                        Return Fixed.EStatus.Cancel
                    End If
                    myResult.LimitListSelect = If(blnFromSelectedRow, Fixed.ELimitListSelect.One, Fixed.ELimitListSelect.All)
                    CImportStandin.Limit(objChosen, intCount)
                Else
                    CImportStandin.Limit(objChosen, .LimitMaxRowCount)
                End If
            End With

            With myResult.DataObject.DeviceData
                For Each objItem As Object In objChosen
                    objItem.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Edit
                    If myRequest.ImportItem = Fixed.EImportItem.Addresses Then
                        .Address.AbbrCollection.Add(objItem)
                    Else
                        .Authentication.TrackCollection.Add(objItem)
                    End If
                Next
            End With
            Return Fixed.EStatus.OK
        End Function

    End Class

End Namespace
