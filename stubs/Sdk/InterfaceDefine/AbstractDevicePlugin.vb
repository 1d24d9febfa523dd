' Stand-in for the host SDK's Plugin.InterfaceDefine.AbstractDevicePlugin: the base of a device
' plug-in. The host sets the folders, key, title and managed device, then calls the entry points.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>
    ''' The base of a device plug-in: what the host gives it (folders, crypto key, message-box
    ''' title, the managed device) and the entry points the host calls.
    ''' </summary>
    Public MustInherit Class AbstractDevicePlugin

#Region "Variable"
        Protected m_TargetDeviceManagementInfo As CDeviceManagementInfo
        Private m_DataFolderPath As String = ""
        Private m_LogFolderPath As String = ""
        Private m_HelpFolderPath As String = ""
        Private m_CryptoKey As String = ""
        Private m_MessageBoxTitle As String = ""
        Private m_Template As New Template.CTemplate
        Private m_Receiver As ResultReceiver.IDeviceManagementReceiver
#End Region

#Region "Property"
        ''' <summary>The managed device the host opened the plug-in on.</summary>
        Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>The host's data folder (local files, definitions, stand-in devices), ending with a separator.</summary>
        Public Property DataFolderPath() As String
            Get
                Return m_DataFolderPath
            End Get
            Set(ByVal value As String)
                m_DataFolderPath = value
            End Set
        End Property

        Public Property LogFolderPath() As String
            Get
                Return m_LogFolderPath
            End Get
            Set(ByVal value As String)
                m_LogFolderPath = value
            End Set
        End Property

        Public Property HelpFolderPath() As String
            Get
                Return m_HelpFolderPath
            End Get
            Set(ByVal value As String)
                m_HelpFolderPath = value
            End Set
        End Property

        ''' <summary>The key the host's local and backup files are encrypted with.</summary>
        Public Property CryptoKey() As String
            Get
                Return m_CryptoKey
            End Get
            Set(ByVal value As String)
                m_CryptoKey = value
            End Set
        End Property

        Public Property MessageBoxTitle() As String
            Get
                Return m_MessageBoxTitle
            End Get
            Set(ByVal value As String)
                m_MessageBoxTitle = value
            End Set
        End Property

        ''' <summary>The host's templates for new accounts and users.</summary>
        Public Property Template() As Template.CTemplate
            Get
                Return m_Template
            End Get
            Set(ByVal value As Template.CTemplate)
                m_Template = value
            End Set
        End Property

        ''' <summary>Where NotifyChangeDeviceManagement sends a changed management info.</summary>
        Public Property Receiver() As ResultReceiver.IDeviceManagementReceiver
            Get
                Return m_Receiver
            End Get
            Set(ByVal value As ResultReceiver.IDeviceManagementReceiver)
                m_Receiver = value
            End Set
        End Property
#End Region

#Region "Host entry points"
        ''' <summary>The device window, or Nothing when none is to be shown.</summary>
        Public Function GetDeviceInfoForm() As Form
            Return GetDeviceInfoFormImpl()
        End Function

        ''' <summary>The device models the plug-in supports.</summary>
        Public Function GetTargetKeyCollection() As CDeviceKeyCollection
            Return GetTargetKeyCollectionImpl()
        End Function

        Protected MustOverride Function GetDeviceInfoFormImpl() As Form
        Protected MustOverride Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection

        Public MustOverride Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        Public MustOverride Function SetMarketAreaDataSource(ByVal targetCombobox As ComboBox) As ArrayList
        Public MustOverride Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean
        Public MustOverride Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean
        Public MustOverride Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByVal setToLocalPc As Boolean, ByVal dateTime As DateTime, ByVal timeZone As String) As Boolean
        Public MustOverride Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DataObject.CDevice
        Public MustOverride Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As IDevice()
        Public MustOverride Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Public MustOverride Function GetBulkCopySourceDeviceLoadTask(ByVal logFileName As String) As IExecutableTask
        Public MustOverride Function GetBulkCopyDestinationConfirm(ByVal logFileName As String) As IExecutableTask
        Public MustOverride Function GetBulkCopyWriteTask(ByVal device As DataObject.CDevice, ByVal logFileName As String) As IExecutableTask
#End Region

        ''' <summary>Tells the host that the plug-in changed the management info.</summary>
        Protected Sub NotifyChangeDeviceManagement(ByVal deviceManagementInfo As CDeviceManagementInfo)
            If m_Receiver IsNot Nothing Then
                m_Receiver.ChangeDeviceManagement(deviceManagementInfo)
            End If
        End Sub

    End Class

End Namespace
