' Stand-in for the host SDK's SdkLibV23.ExecutableTask: the tasks the host runs without a window
' (administrator confirmation, bulk copy from one device to others), on the stand-in devices.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.SdkLibV23.PublicInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace DRADEVIO.bt.psa.v2.Standin

    ''' <summary>
    ''' Stand-in helper (not an SDK name). Base of the tasks: the host's folders and key, the device (DeviceManagementInfo), and a line
    ''' per run in the log file (LogFolderPath\LogFileName) when a log file is named.
    ''' </summary>
    Public MustInherit Class CDeviceTask
        Implements IExecutableTask

        Protected m_LogFolderPath As String
        Protected m_LogFileName As String
        Protected m_DataFolderPath As String
        Protected m_CryptoKey As String
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LastError As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR

        Protected Sub New(ByVal _LogFolderPath As String, ByVal _LogFileName As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String)
            m_LogFolderPath = _LogFolderPath
            m_LogFileName = _LogFileName
            m_DataFolderPath = _DataFolderPath
            m_CryptoKey = _CryptoKey
        End Sub

        ''' <summary>The device the task runs on.</summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>Why the last run failed (NoError after a success).</summary>
        Public ReadOnly Property LastError() As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>Runs the task: True when it succeeded.</summary>
        Public Function Execute() As Boolean Implements IExecutableTask.Execute
            Dim objController As CDeviceController = run()
            m_LastError = objController.LastError
            If Not String.IsNullOrEmpty(m_LogFileName) Then
                Try
                    Directory.CreateDirectory(m_LogFolderPath)
                    File.AppendAllText(Path.Combine(m_LogFolderPath, m_LogFileName), _
                        String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}", DateTime.Now, Me.GetType().Name, _
                                      m_DeviceManagementInfo.HostAddress, m_LastError, Environment.NewLine))
                Catch ex As Exception
                End Try
            End If
            Return objController.LoadResult
        End Function

        ''' <summary>Does the work through a controller and gives it back with its result.</summary>
        Protected MustOverride Function run() As CDeviceController

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.SdkLibV23.ExecutableTask

    ''' <summary>Confirms the administrator password (DeviceManagementInfo.AdminInfo.Password) on the device.</summary>
    Public Class CConfirmAdminTask
        Inherits CDeviceTask

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolderPath, "", _DataFolderPath, _CryptoKey)
        End Sub

        Protected Overrides Function run() As CDeviceController
            Dim objController As New CConfirmAdminController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, DeviceManagementInfo)
            objController.Execute()
            Return objController
        End Function

    End Class

    ''' <summary>Bulk copy, first step: loads the source device; Device then holds its data (V20).</summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CDeviceTask

        Private m_Device As DataObject.CDevice

        Public Sub New(ByVal _LogFolderPath As String, ByVal _LogFileName As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolderPath, _LogFileName, _DataFolderPath, _CryptoKey)
        End Sub

        ''' <summary>The source device's data, after a successful run.</summary>
        Public ReadOnly Property Device() As DataObject.CDevice
            Get
                Return m_Device
            End Get
        End Property

        Protected Overrides Function run() As CDeviceController
            Dim objController As New CLoadController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, DeviceManagementInfo, Nothing, True, True, False)
            objController.Execute()
            If objController.LoadResult Then
                m_Device = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(objController.Device)
            End If
            Return objController
        End Function

    End Class

    ''' <summary>Bulk copy, second step: confirms the administrator password on a destination device.</summary>
    Public Class CBulkCopyDestinationConfirmTask
        Inherits CDeviceTask

        Public Sub New(ByVal _LogFolderPath As String, ByVal _LogFileName As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolderPath, _LogFileName, _DataFolderPath, _CryptoKey)
        End Sub

        Protected Overrides Function run() As CDeviceController
            Dim objController As New CConfirmAdminController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, DeviceManagementInfo)
            objController.Execute()
            Return objController
        End Function

    End Class

    ''' <summary>
    ''' Bulk copy, last step: writes the source's data (Device: its speed dials, accounts and users)
    ''' over the destination device's, with the destination's administrator password.
    ''' </summary>
    Public Class CBulkCopyWriteTask
        Inherits CDeviceTask

        Private m_Device As DataObject.CDevice

        Public Sub New(ByVal _LogFolderPath As String, ByVal _LogFileName As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolderPath, _LogFileName, _DataFolderPath, _CryptoKey)
        End Sub

        ''' <summary>The source device's data to write.</summary>
        Public Property Device() As DataObject.CDevice
            Get
                Return m_Device
            End Get
            Set(ByVal value As DataObject.CDevice)
                m_Device = value
            End Set
        End Property

        Protected Overrides Function run() As CDeviceController
            Dim objLoad As New CLoadController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, DeviceManagementInfo, Nothing, True, True, False)
            objLoad.Execute()
            If Not objLoad.LoadResult Then Return objLoad

            Dim objDestination As DataObjectV23.CDevice = objLoad.Device
            Dim objSource As DataObjectV23.Device.CDeviceData = DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(m_Device.DeviceData)
            objDestination.DeviceData.Address.AbbrCollection = objSource.Address.AbbrCollection
            objDestination.DeviceData.Authentication.TrackCollection = objSource.Authentication.TrackCollection
            objDestination.DeviceData.Authentication.UserCollection = objSource.Authentication.UserCollection

            Dim objWrite As New CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, objDestination, DeviceManagementInfo, False, Nothing)
            objWrite.Execute()
            Return objWrite
        End Function

    End Class

End Namespace
