' Stand-in for the host SDK's BackupV23.CCommonBackupContainer: the content of a backup (local) or
' cache file: a header and, per device, its management info and data.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.BackupV23

    Public Class CCommonBackupContainer
        Inherits CDataObject(Of CCommonBackupContainer)

        Public FileHeader As New CFileHeader
        Public MfpDataList As New CMfpDataCollection

    End Class

    ''' <summary>What kind of file this is and in which format version it was written.</summary>
    Public Class CFileHeader
        Inherits CDataObject(Of CFileHeader)

        ''' <summary>"Backup" (a local file) or "Cache".</summary>
        Public FileKind As String = ""
        Public FileFormatVersion As String = ""

    End Class

    ''' <summary>One device in a file.</summary>
    Public Class CMfpData
        Inherits CDataObject(Of CMfpData)

        Private m_IntegratedMfpData As New CIntegratedMfpData

        Public Property IntegratedMfpData() As CIntegratedMfpData
            Get
                Return m_IntegratedMfpData
            End Get
            Set(ByVal value As CIntegratedMfpData)
                m_IntegratedMfpData = value
            End Set
        End Property

    End Class

    Public Class CMfpDataCollection
        Inherits CDataCollection(Of CMfpData, CMfpDataCollection)
    End Class

    ''' <summary>A device's management info and its data (V23).</summary>
    Public Class CIntegratedMfpData
        Inherits CDataObject(Of CIntegratedMfpData)

        Public DeviceManagementInfo As New MfpData.DeviceManagement.CBackupDeviceManagementInfo
        Public Device As New DataObjectV23.CDevice

    End Class

End Namespace
