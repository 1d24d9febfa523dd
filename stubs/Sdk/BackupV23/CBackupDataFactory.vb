' Stand-in for the host SDK's BackupV23.CBackupDataFactory: builds backup and cache containers and
' writes and reads them as files encrypted with a key.
Imports DRADEVIO.bt.psa.v2.Standin
Imports BkDM = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement

Namespace DRADEVIO.bt.psa.v2.BackupV23

    Public NotInheritable Class CBackupDataFactory

        ''' <summary>The file format version this factory writes.</summary>
        Public Const FileFormatVersion As String = "2.0"

        Private Sub New()
        End Sub

        ''' <summary>A backup (local file) container holding one device.</summary>
        Public Shared Function CreateBackupContainer(ByVal deviceManagementInfo As BkDM.CBackupDeviceManagementInfo, ByVal device As DataObjectV23.CDevice) As CCommonBackupContainer
            Return createContainer("Backup", deviceManagementInfo, device)
        End Function

        ''' <summary>A cache container holding one device.</summary>
        Public Shared Function CreateCacheContainer(ByVal deviceManagementInfo As BkDM.CBackupDeviceManagementInfo, ByVal device As DataObjectV23.CDevice) As CCommonBackupContainer
            Return createContainer("Cache", deviceManagementInfo, device)
        End Function

        Private Shared Function createContainer(ByVal fileKind As String, ByVal deviceManagementInfo As BkDM.CBackupDeviceManagementInfo, ByVal device As DataObjectV23.CDevice) As CCommonBackupContainer
            Dim container As New CCommonBackupContainer
            container.FileHeader.FileKind = fileKind
            container.FileHeader.FileFormatVersion = FileFormatVersion
            Dim mfpData As New CMfpData
            mfpData.IntegratedMfpData.DeviceManagementInfo = deviceManagementInfo
            mfpData.IntegratedMfpData.Device = device
            container.MfpDataList.Add(mfpData)
            Return container
        End Function

        ''' <summary>Writes the container to the file, encrypted with the key (plain when the key is Nothing or "").</summary>
        Public Shared Function SaveWithCryptoTo(ByVal container As CCommonBackupContainer, ByVal fileName As String, ByVal cryptoKey As String) As Boolean
            Try
                CXmlStore.Save(container, fileName, keyOf(cryptoKey))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Reads a container written by SaveWithCryptoTo; Nothing when the file is missing or the key is wrong.</summary>
        Public Shared Function LoadFromFileWithCrypto(ByVal fileName As String, ByVal cryptoKey As String) As CCommonBackupContainer
            Return CXmlStore.Load(Of CCommonBackupContainer)(fileName, keyOf(cryptoKey))
        End Function

        Private Shared Function keyOf(ByVal cryptoKey As String) As String
            If String.IsNullOrEmpty(cryptoKey) Then Return Nothing
            Return cryptoKey
        End Function

    End Class

End Namespace
