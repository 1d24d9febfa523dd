' Adapts one device family to the host's device-plugin framework. It builds the device information
' form, checks the admin password, sets the device date and time, reads stored device files into
' two data formats, and hands out ready-made tasks for the admin check and for bulk copy. Most
' operations give their controller or task a copy of TargetDeviceManagementInfo, so the plugin's
' stored info is never the object they hold. Only GetDeviceInfoFormImpl and a successful
' ConfirmAdmin replace m_TargetDeviceManagementInfo. NotifyLastAccessDate stamps access times onto
' the load configurations that were used and tells the framework about the change.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ResultReceiver
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ExecutableTask
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl
Imports System.Web.Services.Protocols
Imports DRADEVIO.bt.psa.v2.SdkLibV23.PublicInterface
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Public Class CR1Ph30Plugin
    Inherits AbstractDevicePlugin

    ''' <summary>
    ''' Retrives DeviceInfo Form for display device configuration.
    ''' </summary>
    ''' <returns>A form build by each developer</returns>
    ''' <remarks>
    ''' Developer can call own GetDeviceSetting method for retriving setting from a device
    ''' and store result information to TargetDeviceManagementInfo or others like follows:
    ''' TargetDeviceManagementInfo.DeviceSetting = NewDeviceSetting
    ''' so that GenericUI object can use and reproduce correct information.
    ''' </remarks>
    Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form
        CResource.CreateLogFile("")

        Dim obj As New CMfpLoadControl(m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, Me, Nothing, False)
        ' FirstLoadDeviceSetting may return Nothing. In that case the plugin's state and Validater
        ' are left untouched, and Nothing is passed back to the caller.
        Dim deviceInfoForm As System.Windows.Forms.Form = obj.FirstLoadDeviceSetting()

        If deviceInfoForm IsNot Nothing Then
            ' The cast assumes that any form returned here is an FDeviceView; any other form type
            ' throws InvalidCastException. The form's management info then becomes the plugin's
            ' current state.
            m_TargetDeviceManagementInfo = DirectCast(deviceInfoForm, FDeviceView).TargetDeviceManagementInfo

            With m_TargetDeviceManagementInfo
                ' Validater is initialised from the info that was just adopted (market area,
                ' local-file mode and host address), so this step must follow the assignment
                ' above.
                Validater.Init(DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If

        Return deviceInfoForm

    End Function
    ''' <summary>
    ''' Delegates to GetTargetDeviceCollection, which rebuilds the fixed key list on every call.
    ''' </summary>
    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        Return GetTargetDeviceCollection()
    End Function


    Public Overrides Function SaveLocalFile(loadFilename As String, loadCryptoKey As String, saveFileName As String, saveCryptoKey As String) As Boolean
        ' Besides both file names and crypto keys, the current management info and the help folder
        ' are passed along; the result is whatever CLocalFileConctol reports.
        Return CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, HelpFolderPath)
    End Function

    Public Overrides Function SetMarketAreaDataSource(_targetCombobox As ComboBox) As ArrayList
        Dim _ArrayList As New ArrayList
        ' Each item pairs a fixed value string with a localized display text that is looked up by
        ' resource key, so the shown text can change while the selected value stays stable.
        _ArrayList.Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
        _ArrayList.Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        _ArrayList.Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))
        ' The choices reach the caller only through this binding, because the function itself
        ' returns Nothing.
        _targetCombobox.DataSource = _ArrayList
        ' These strings must match the property names on CComboBoxListItem that hold the value and
        ' the display text, or the binding cannot resolve them.
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"

        Return Nothing
    End Function

    Public Overrides Function ConfirmAdmin(password As String, parentForm As System.Windows.Forms.Form) As Boolean
        Dim control = New CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, Me)
        ' The control decides the result from the password using the management info it was given.
        Dim result As Boolean = control.Execute(password)

        If result Then
            ' The control's info replaces the plugin state only on success, and only as a copy; on
            ' failure the stored info stays as it was.
            m_TargetDeviceManagementInfo = control.DeviceManagementInfo.Copy
        End If

        Return result
    End Function


    Public Overrides Function ChangeAdminPassword(oldPassword As String, newPassword As String, parentForm As System.Windows.Forms.Form) As Boolean
        Return Nothing
    End Function


    Public Overrides Function ChangeDeviceDateTime(password As String, parentForm As System.Windows.Forms.Form, _SetToLocalPc As Boolean, _DateTime As DateTime, _TimeZone As String) As Boolean
        Dim devicemanagementinfo As CDeviceManagementInfo

        ' A copy is used so that writing the supplied password into AdminInfo does not alter the
        ' plugin's stored management info.
        devicemanagementinfo = TargetDeviceManagementInfo.Copy()
        devicemanagementinfo.AdminInfo.Password = password

        ' The controller receives the copy that carries the password, and the local-PC flag is
        ' passed through from the caller.
        Dim obj As New SdkLibV23.PublicInterface.CSetDateTimeController(LogFolderPath, DataFolderPath, CryptoKey, devicemanagementinfo, _SetToLocalPc, parentForm, True, True)

        ' The requested date-time and time zone are written into the controller's settings before
        ' Execute runs, so they are in place when it acts.
        obj.DateTimeSetting.Update(_DateTime)
        obj.DateTimeSetting.ComDateTime.TimeZone2.Enable = Boolean.TrueString
        ' CreateTimeZone2 builds the zone value from the caller's time zone string.
        obj.DateTimeSetting.ComDateTime.TimeZone2 = CCommonTimeAccessValue.CreateTimeZone2(_TimeZone)
        obj.Execute()

        ' The outcome comes from LoadResult after Execute; any value other than True makes this
        ' method return False.
        If obj.LoadResult = True Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Reads the stored device file with the given key into the V23 model, then converts it to the
    ''' V20 model that this method returns.
    ''' </summary>
    Public Overrides Function ConvertToV2DataFormat(fileName As String, cryptoKey As String) As CDevice
        Dim deviceV23 As DataObjectV23.CDevice
        Dim deviceV20 As CDevice


        deviceV23 = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        deviceV20 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(deviceV23)
        ' DeviceDataB02 is converted in its own step and assigned after DeviceToV20, which
        ' replaces whatever that conversion set in this field.
        deviceV20.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(deviceV23.DeviceDataB02)

        Return deviceV20
    End Function

    Public Overrides Function ConvertToAllDataFormat(fileName As String, cryptoKey As String) As IDevice()
        Dim deviceV23 As DataObjectV23.CDevice
        Dim deviceV20 As CDevice

        ' An upper bound of 1 gives two slots: slot 0 holds the device as read (V23) and slot 1
        ' holds its V20 conversion.
        Dim devices(1) As IDevice

        deviceV23 = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        deviceV20 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(deviceV23)
        deviceV20.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(deviceV23.DeviceDataB02)

        devices(0) = deviceV23
        devices(1) = deviceV20

        Return devices
    End Function

    ''' <summary>
    ''' All stamped entries share one timestamp, and the framework is notified at most once.
    ''' ProductInfo is stamped only when the device is not under local-file management. UserAuth,
    ''' Address and Admin are stamped only when DoLoad is set and either their LoadOption is Device
    ''' or local-file management is on.
    ''' </summary>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)
        Dim bolIsChanged As Boolean = False
        ' Now is read once so that every stamped entry carries the identical time.
        Dim current As DateTime = Now
        Dim objLoadConfigAbbr As CLoadConfig
        Dim objLoadConfigAddress As CLoadConfig
        Dim objLoadConfigAcount As CLoadConfig

        If objDeviceManagementInfo.IsLocalFileManagement = False Then
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.ProductInfo).LastAccessDate = current
            bolIsChanged = True
        End If

        ' Example: under local-file management, a UserAuth entry with DoLoad set is stamped
        ' whatever its LoadOption is; otherwise it is stamped only when LoadOption is Device. An
        ' entry without DoLoad is never stamped.
        objLoadConfigAcount = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserAuth)
        If objLoadConfigAcount.DoLoad Then
            If objLoadConfigAcount.LoadOption = ELoadOption.Device OrElse objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserAuth).LastAccessDate = current
                bolIsChanged = True
            End If
        End If


        objLoadConfigAddress = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
        If objLoadConfigAddress.DoLoad Then
            If objLoadConfigAddress.LoadOption = ELoadOption.Device OrElse objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address).LastAccessDate = current
                bolIsChanged = True
            End If
        End If

        ' The Admin entry follows the same rule as UserAuth and Address.
        objLoadConfigAbbr = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Admin)
        If objLoadConfigAbbr.DoLoad Then
            If objLoadConfigAbbr.LoadOption = ELoadOption.Device OrElse objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Admin).LastAccessDate = current
                bolIsChanged = True
            End If
        End If

        If bolIsChanged Then
            ' A copy is sent rather than the caller's ByRef object, and nothing is sent when no
            ' entry was stamped.
            NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If
    End Sub

    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Dim task As SdkLibV23.ExecutableTask.CConfirmAdminTask

        task = New SdkLibV23.ExecutableTask.CConfirmAdminTask(LogFolderPath, DataFolderPath, CryptoKey)
        ' Each task factory below gives its task a copy of the current management info, so the
        ' task works on its own object.
        task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy
        Return task
    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        Dim task As SdkLibV23.ExecutableTask.CBulkCopySourceDeviceLoadTask

        ' Unlike the admin-check task, the bulk-copy tasks also take a log file name from the
        ' caller.
        task = New SdkLibV23.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy
        Return task
    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        Dim task As SdkLibV23.ExecutableTask.CBulkCopyDestinationConfirmTask

        task = New SdkLibV23.ExecutableTask.CBulkCopyDestinationConfirmTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy
        Return task
    End Function

    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As CDevice, ByVal LogFileName As String) As IExecutableTask
        Dim task As SdkLibV23.ExecutableTask.CBulkCopyWriteTask

        task = New SdkLibV23.ExecutableTask.CBulkCopyWriteTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        ' The device to write comes from the caller as given; only the management info is copied.
        task.Device = _device
        task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy
        Return task
    End Function

    ''' <summary>
    ''' Builds a new list on each call with sixteen keys, all at version "2.0". Each display name in
    ''' the third argument is shared by exactly two keys.
    ''' </summary>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim key As CDeviceKey
        Dim list As CDeviceKeyCollection

        list = New CDeviceKeyCollection
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.1.2.3", "2.0", "SYVOZA JALNEVO bizhub C450")
        ' Each key is stored as a copy in the list.
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.1.5.3", "2.0", "SYVOZA JALNEVO bizhub C450")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.15.2.3", "2.0", "SYVOZA JALNEVO bizhub C250")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.15.5.3", "2.0", "SYVOZA JALNEVO bizhub C250")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.17.2.3", "2.0", "SYVOZA JALNEVO bizhub C351")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.17.3.3", "2.0", "SYVOZA JALNEVO bizhub C351")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.26.2.1", "2.0", "SYVOZA JALNEVO bizhub C252")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.26.5.1", "2.0", "SYVOZA JALNEVO bizhub C252")
        list.Add(key.Copy)

        ' The second group of eight keys repeats the first group's keys with one component
        ' changed, each under a different display name.
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.1.2.3", "2.0", "Generic 35C-1")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.1.5.3", "2.0", "Generic 35C-1")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.15.2.3", "2.0", "Generic 25C-1")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.15.5.3", "2.0", "Generic 25C-1")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.17.2.3", "2.0", "Generic 35C-2")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.17.3.3", "2.0", "Generic 35C-2")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.26.2.1", "2.0", "Generic 25C-2")
        list.Add(key.Copy)
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.26.5.1", "2.0", "Generic 25C-2")
        list.Add(key.Copy)

        Return list
    End Function
End Class
