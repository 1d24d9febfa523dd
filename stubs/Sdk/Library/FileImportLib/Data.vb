' Stand-in for the host SDK's Library.FileImportLib.Data.CRequest and CResult: a file import's
' request and result (older, V2.0 data format).
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace DRADEVIO.bt.psa.v2.Library.FileImportLib.Data

    ''' <summary>What to import, and how much. The import writes ImportData (and may clear VersionKey).</summary>
    Public Class CRequest
        Public CommonSetting As New CCommonSetting
        Public ImportLimitSetting As New CImportLimitSetting
        Public ImportItem As Fixed.EImportItem = Fixed.EImportItem.ADDRESS
        Public AbbrRequestItems As New CAbbrRequestItems
        Public TrackRequestItems As New CTrackRequestItems
        Public UserRequestItems As New CUserRequestItems
        ''' <summary>The key of the caller's data format: the import hands the file's data on in it.</summary>
        Public VersionKey As String = Nothing
        Public ImportData As New CImportData
    End Class

    ''' <summary>
    ''' How the import ended, and what it read: the file's data in the older format (DataObject,
    ''' its DeviceDataB02 the entries read) and by data format key (GetDevice).
    ''' </summary>
    Public Class CResult
        Public Status As Fixed.EStatus = Fixed.EStatus.FAILED
        Public LimitListSelect As Fixed.ELimitListSelect = Fixed.ELimitListSelect.SELECT_START_ROW_OFF
        Public FileClass As Fixed.EFileClass = Fixed.EFileClass.TEXT
        Public DataObject As New DRADEVIO.bt.psa.v2.DataObject.CDevice

        Private myDevices As New Dictionary(Of String, IDevice)

        ''' <summary>The result holds the file's data in the format of this key.</summary>
        Public Function ContainsDevice(ByVal strKey As String) As Boolean
            Return strKey IsNot Nothing AndAlso myDevices.ContainsKey(strKey)
        End Function

        ''' <summary>The file's data in the format of this key (Nothing when the result has none).</summary>
        Public Function GetDevice(ByVal strKey As String) As IDevice
            If Not ContainsDevice(strKey) Then Return Nothing
            Return myDevices(strKey)
        End Function

        Friend Sub AddDevice(ByVal strKey As String, ByVal objDevice As IDevice)
            myDevices(strKey) = objDevice
        End Sub
    End Class

End Namespace
