Imports DRADEVIO.bt.psa.v2.BackupV23
Imports DRADEVIO.bt.psa.v2.SdkLibV23.PublicInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl

Namespace GUI.Main.SuperRestore

    ''' <summary>
    ''' Restores a device from the backup file named in SuperRestoreInfo before its window opens:
    ''' Init reads the file, Execute writes its data to the device (or to the local file under
    ''' local-file management). After a restore, SuperRestoreInfo is switched off.
    ''' </summary>
    Public Class CSuperRestoreControl

#Region "Variable"
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_HelpFolderPath As String
        Private m_CryptoKey As String
        Private m_Container As CCommonBackupContainer
#End Region

#Region "Constructor"
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_HelpFolderPath = _HelpFolderPath
        End Sub
#End Region

#Region "Property"
        ''' <summary>The management info, with SuperRestoreInfo switched off after a restore.</summary>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property
#End Region

#Region "Main methods"
        ''' <summary>
        ''' Reads the backup file (a full path, or a name in the data folder) with the key.
        ''' </summary>
        ''' <returns>False when the file can't be read or holds no device.</returns>
        Public Function Init(ByVal _DataFolderPath As String, ByVal _CryptoKey As String) As Boolean
            Dim strFileName As String = m_DeviceManagementInfo.SuperRestoreInfo.FileName
            m_DataFolderPath = _DataFolderPath
            m_CryptoKey = _CryptoKey
            If strFileName = "" Then
                Return False
            End If
            If Not System.IO.Path.IsPathRooted(strFileName) Then
                strFileName = System.IO.Path.Combine(m_DataFolderPath, strFileName)
            End If
            m_Container = CBackupDataFactory.LoadFromFileWithCrypto(strFileName, m_CryptoKey)
            Return m_Container IsNot Nothing AndAlso m_Container.MfpDataList.Count > 0 _
                AndAlso m_Container.MfpDataList(0).IntegratedMfpData.Device IsNot Nothing
        End Function

        ''' <summary>
        ''' Writes the backup's data (as it was saved, DeviceDataB02) to the device or local file.
        ''' </summary>
        ''' <returns>True when it was written.</returns>
        Public Function Execute() As Boolean
            Dim blnResult As Boolean
            Dim objDevice As DataObjectV23.CDevice = m_Container.MfpDataList(0).IntegratedMfpData.Device.Copy()
            objDevice.DeviceData = objDevice.DeviceDataB02.Copy()

            If m_DeviceManagementInfo.IsLocalFileManagement Then
                blnResult = CLocalFileConctol.WriteToLocalFile(objDevice, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, False)
            Else
                Dim objWriteController As New CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, objDevice, m_DeviceManagementInfo, False, Nothing)
                objWriteController.Execute()
                blnResult = objWriteController.LoadResult
            End If

            If blnResult Then
                m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
            End If
            Return blnResult
        End Function
#End Region

    End Class

End Namespace
