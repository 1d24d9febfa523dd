' Runs the SDK administrator-confirmation controller once for a device and keeps what it returns.
' The caller builds this object with the device information, a log folder and the plugin, then
' calls Execute. Execute runs the controller and stores its success flag. On success it takes over
' the controller's device and device information, which the DeviceManagementInfo property then
' exposes. On failure it stores the SDK error codes instead, and the earlier device information
' stays in place.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.SdkLibV23
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl

    Public Class CConfirmAdminControl

#Region "Member"

        Private m_Phase2Plugin As CR1Ph30Plugin
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_Device As DataObjectV23.CDevice
        Private m_LogFolderPath As String
        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
        Private m_LastError As CSdkSequence.ESDKLIBERROR
#End Region

#Region "Preperty"

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Private, so an instance cannot be created without its device information, log folder and
        ''' plugin.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _LogFolderPath As String, ByVal _Phase2Plugin As CR1Ph30Plugin)
            m_LogFolderPath = _LogFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_Phase2Plugin = _Phase2Plugin
        End Sub

#End Region

#Region "Function"

        ''' <summary>
        ''' @a5 Confirm the administrator password on the device.
        ''' </summary>
        ''' <param name="password">Administrator password.</param>
        ''' <returns>True when the confirmation succeeded.</returns>
        ''' <remarks>Confirm the administrator password on the device.</remarks>
        Public Function Execute(ByVal password As String) As Boolean
            ' The password is written into the device information held here. That is the object
            ' passed to the constructor until a successful run replaces it.
            m_DeviceManagementInfo.AdminInfo.Password = password

            ' For local file management no confirmation runs. The method then returns whatever
            ' m_LoadResult already holds: False on a new instance, or the result of an earlier
            ' run.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
            Else
                ConfirmAdminExecute()
            End If
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' @a5 Confirm the administrator password on the device.
        ''' </summary>
        ''' <returns>True when the confirmation succeeded.</returns>
        ''' <remarks>Confirm the administrator password on the device.</remarks>
        Public Function Execute() As Boolean
            ' Uses whatever password the device information already holds.
            ConfirmAdminExecute()
            Return m_LoadResult
        End Function

        Private Sub ConfirmAdminExecute()
            ' The controller takes its data folder and crypto key from the plugin, so the plugin
            ' must be set before either Execute runs.
            Dim confirmAdminController As New SdkLibV23.PublicInterface.CConfirmAdminController(m_LogFolderPath, _
                                                                                                m_Phase2Plugin.DataFolderPath, _
                                                                                                m_Phase2Plugin.CryptoKey, _
                                                                                                m_DeviceManagementInfo)

            ' Execute Sequence.
            confirmAdminController.Execute()

            m_LoadResult = confirmAdminController.LoadResult

            ' Set result LoadAdminData.
            If m_LoadResult Then
                m_Device = confirmAdminController.Device
                ' After a success, this replaces the object that was passed in, so later password
                ' writes and the DeviceManagementInfo property use the controller's instance.
                m_DeviceManagementInfo = confirmAdminController.DeviceManagementInfo
            Else
                m_LastSdkError = confirmAdminController.LastSdkError
                m_LastError = confirmAdminController.LastError
            End If

        End Sub

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get

        End Property
#End Region

    End Class
End Namespace
