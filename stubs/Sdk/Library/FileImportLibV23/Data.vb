' Stand-in for the host SDK's Library.FileImportLibV23.Data.CRequest and CResult: a file import's
' request and result (V2.3 data format), which take over an older-format import's.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data.Info.Parameter
Imports V20Lib = DRADEVIO.bt.psa.v2.Library.FileImportLib

Namespace DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data

    ''' <summary>What to import, how much, and from which data (ImportData).</summary>
    Public Class CRequest
        Public CommonSetting As New CCommonSetting
        Public ImportLimitSetting As New CImportLimitSetting
        Public ImportItem As Fixed.EImportItem = Fixed.EImportItem.ADDRESS
        Public AbbrRequestItems As New CAbbrRequestItems
        Public TrackRequestItems As New CTrackRequestItems
        Public UserRequestItems As New CUserRequestItems
        Public VersionKey As String = Nothing
        Public ImportData As New CImportData

        ''' <summary>
        ''' Takes over an older-format request (after its import ran): its settings, items, keys,
        ''' version key and file kind. The send modes only this format has (SipFax, IPAddressFax)
        ''' stay as set here.
        ''' </summary>
        Public Sub SetV2DataObject(ByVal objRequest As V20Lib.Data.CRequest)
            With objRequest.CommonSetting
                CommonSetting.ParentForm = .ParentForm
                CommonSetting.MessageBoxTitle = .MessageBoxTitle
                CommonSetting.HelpPath = .HelpPath
                CommonSetting.IsJapan = .IsJapan
            End With
            With objRequest.ImportLimitSetting
                ImportLimitSetting.Limit = CType([Enum].Parse(GetType(Fixed.ELimit), .Limit.ToString()), Fixed.ELimit)
                ImportLimitSetting.ListStartRowCount = .ListStartRowCount
                ImportLimitSetting.ListSelectRowCount = .ListSelectRowCount
                ImportLimitSetting.LimitMaxRowCount = .LimitMaxRowCount
            End With
            ImportItem = CType([Enum].Parse(GetType(Fixed.EImportItem), objRequest.ImportItem.ToString()), Fixed.EImportItem)
            With objRequest.AbbrRequestItems.SendModeOptions
                AbbrRequestItems.SendModeOptions.Email = .Email
                AbbrRequestItems.SendModeOptions.IFax = .IFax
                AbbrRequestItems.SendModeOptions.Fax = .Fax
                AbbrRequestItems.SendModeOptions.Ftp = .Ftp
                AbbrRequestItems.SendModeOptions.Smb = .Smb
            End With
            AbbrRequestItems.AutoChange = objRequest.AbbrRequestItems.AutoChange
            TrackRequestItems.TrackTypePassword = objRequest.TrackRequestItems.TrackTypePassword
            TrackRequestItems.KeyList = New List(Of String)(objRequest.TrackRequestItems.KeyList)
            UserRequestItems.AuthTypeServer = objRequest.UserRequestItems.AuthTypeServer
            UserRequestItems.TrackOnWith = objRequest.UserRequestItems.TrackOnWith
            UserRequestItems.KeyList = New List(Of String)(objRequest.UserRequestItems.KeyList)
            VersionKey = objRequest.VersionKey
            ImportData.FileClass = CType([Enum].Parse(GetType(Fixed.EFileClass), objRequest.ImportData.FileClass.ToString()), Fixed.EFileClass)
        End Sub
    End Class

    ''' <summary>How the import ended, and the entries chosen (DataObjectV23.DeviceData).</summary>
    Public Class CResult
        Public Status As Fixed.EStatus = Fixed.EStatus.FAILED
        Public LimitListSelect As Fixed.ELimitListSelect = Fixed.ELimitListSelect.SELECT_START_ROW_OFF
        Public FileClass As Fixed.EFileClass = Fixed.EFileClass.TEXT
        Public DataObjectV23 As New DataObjectV23.CDevice

        ''' <summary>Takes over an older-format result: its status, choices, file kind and data.</summary>
        Public Sub SetV2DataObject(ByVal objResult As V20Lib.Data.CResult)
            Status = CType([Enum].Parse(GetType(Fixed.EStatus), objResult.Status.ToString()), Fixed.EStatus)
            LimitListSelect = CType([Enum].Parse(GetType(Fixed.ELimitListSelect), objResult.LimitListSelect.ToString()), Fixed.ELimitListSelect)
            FileClass = CType([Enum].Parse(GetType(Fixed.EFileClass), objResult.FileClass.ToString()), Fixed.EFileClass)
            DataObjectV23 = DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DeviceToV23(objResult.DataObject)
        End Sub
    End Class

End Namespace
