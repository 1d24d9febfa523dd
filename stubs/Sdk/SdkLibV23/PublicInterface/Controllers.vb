' Stand-in for the host SDK's SdkLibV23.PublicInterface (CLoadController, CWriteController,
' CConfirmAdminController, CSetDateTimeController): the talks with a device, here with the stand-in
' device (see Standin.CDeviceFile).
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace DRADEVIO.bt.psa.v2.SdkLibV23.PublicInterface

    ''' <summary>
    ''' Loads the device at the management info's address. On success Device holds its data
    ''' (DeviceData, DeviceDataB01 and DeviceDataB02 alike) and DeviceManagementInfo a copy of the
    ''' info in which the functions set to load are marked as loaded from the device, with the
    ''' device's MAC address.
    ''' </summary>
    Public Class CLoadController
        Inherits CDeviceController

        ''' <param name="_Parent">The window the load runs for (unused by the stand-in).</param>
        ''' <param name="_IsFirst">A first load (not a reload).</param>
        ''' <param name="_IsAll">Load every function set to load.</param>
        ''' <param name="_Reload">A reload of a device already shown.</param>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Parent As Form, _
                       ByVal _IsFirst As Boolean, ByVal _IsAll As Boolean, ByVal _Reload As Boolean)
            MyBase.New(_LogFolderPath, _DataFolderPath, _CryptoKey, _DeviceManagementInfo)
        End Sub

        Public Sub Execute()
            Dim objFile As CDeviceFile = openDevice(False)
            If objFile Is Nothing Then Exit Sub
            succeed(objFile)
            ' The device reports its own MAC address.
            If objFile.Device.MacAddress <> "" Then m_DeviceManagementInfo.MacAddress = objFile.Device.MacAddress
            For Each objLoadConfig As CLoadConfig In m_DeviceManagementInfo.LoadConfigList
                If objLoadConfig.DoLoad Then objLoadConfig.LoadOption = ELoadOption.Device
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Writes a device's data (Device.DeviceData) to the device at the management info's address,
    ''' with its administrator password: the functions set to load and write, and the boxes (see
    ''' Standin.CDeviceFile.Store). On success Device holds the device's data as stored.
    ''' </summary>
    Public Class CWriteController
        Inherits CDeviceController

        Private m_CreateUserBoxAuto As Boolean

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                       ByVal _Device As DataObjectV23.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _CreateUserBoxAuto As Boolean, ByVal _Parent As Form)
            MyBase.New(_LogFolderPath, _DataFolderPath, _CryptoKey, _DeviceManagementInfo)
            m_Device = _Device
            m_CreateUserBoxAuto = _CreateUserBoxAuto
        End Sub

        Public Sub Execute()
            Dim objFile As CDeviceFile = openDevice(True)
            If objFile Is Nothing Then Exit Sub
            objFile.Store(m_Device.DeviceData, m_DeviceManagementInfo, m_CreateUserBoxAuto)
            saveDevice(objFile)
        End Sub

    End Class

    ''' <summary>
    ''' Confirms the administrator password (the management info's AdminInfo.Password) on the device.
    ''' On success Device holds the device's data.
    ''' </summary>
    Public Class CConfirmAdminController
        Inherits CDeviceController

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            MyBase.New(_LogFolderPath, _DataFolderPath, _CryptoKey, _DeviceManagementInfo)
        End Sub

        Public Sub Execute()
            Dim objFile As CDeviceFile = openDevice(True)
            If objFile Is Nothing Then Exit Sub
            succeed(objFile)
        End Sub

    End Class

    ''' <summary>
    ''' Sets the device's date, time and time zone (DateTimeSetting) with its administrator
    ''' password; with setToLocalPc, the date and time are the PC's at Execute.
    ''' </summary>
    Public Class CSetDateTimeController
        Inherits CDeviceController

        Private m_SetToLocalPc As Boolean
        Private m_DateTimeSetting As New DataObjectV23.Device.AdminSetting.Permanent.CDateTimeSetting

        ''' <param name="_Parent">The window the setting runs for (unused by the stand-in).</param>
        ''' <param name="_ShowProgress">Show progress (unused by the stand-in).</param>
        ''' <param name="_ShowError">Show errors (unused by the stand-in).</param>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, _
                       ByVal _Parent As Form, ByVal _ShowProgress As Boolean, ByVal _ShowError As Boolean)
            MyBase.New(_LogFolderPath, _DataFolderPath, _CryptoKey, _DeviceManagementInfo)
            m_SetToLocalPc = _SetToLocalPc
        End Sub

        ''' <summary>The date, time and time zone to set.</summary>
        Public ReadOnly Property DateTimeSetting() As DataObjectV23.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                Return m_DateTimeSetting
            End Get
        End Property

        Public Sub Execute()
            Dim objFile As CDeviceFile = openDevice(True)
            If objFile Is Nothing Then Exit Sub
            If m_SetToLocalPc Then m_DateTimeSetting.Update(DateTime.Now)
            objFile.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime = m_DateTimeSetting.ComDateTime.Copy()
            saveDevice(objFile)
        End Sub

    End Class

End Namespace
