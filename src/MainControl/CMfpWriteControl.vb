' Writes edited device settings either to the MFP through CWriteController or to a local file,
' then rebuilds the comparison snapshots. WriteDeviceSetting calls executeWrite and, on success,
' normalizes DeviceDataB02, copies it into DeviceData and DeviceDataB01, and returns
' m_Device.Copy(). writeMfpInfo first refreshes shared-folder sending data through preConvertData
' and then runs the controller. writeMfpToFile writes the local file and reads it back into
' m_Device.
Imports System.Windows.Forms
Imports DRADEVIO.BusinessTechnologies.File.DeviceSettingFile
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Convert
Imports DRADEVIO.bt.psa.v2.SdkLibV23.LibraryHandler
Imports DRADEVIO.bt.psa.v2.SdkLibV23.PublicInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Imports DRADEVIO.bt.psa.v2.DataObjectV23


Namespace MainControl


	Partial Public Class CMfpWriteControl

#Region "Variable"
		Private m_DeviceManagementInfo As CDeviceManagementInfo
		Private m_Device As CDevice
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		''' <summary>
		''' Holds the outcome of the last write, despite its name.
		''' </summary>
		Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
		Private m_LastError As CSdkSequence.ESDKLIBERROR
		Private m_CryptoKey As String
        ''' <summary>
        ''' Passed unchanged to both the controller path and the local-file path.
        ''' </summary>
        Private m_CreateUserBoxAuto As Boolean
        Private m_Parent As GUI.Main.FDeviceView

#End Region

#Region "Property"
		''' <summary>
		''' Last sdk error
		''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_LastSdkError
            End Get
        End Property

        ''' <summary>
		''' Last error
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
			Get
				Return m_LastError
			End Get
		End Property

#End Region

#Region "Constructor"

		Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
		ByVal _Device As CDevice, _
		ByVal _LogFolderPath As String, _
		ByVal _DataFolderPath As String, _
		ByVal _CryptoKey As String, _
        ByVal _CreateUserBoxAuto As Boolean, _
		ByVal _Parent As Form)
			m_LogFolderPath = _LogFolderPath
			m_DataFolderPath = _DataFolderPath
			m_Device = _Device
			m_DeviceManagementInfo = _DeviceManagementInfo
			m_CryptoKey = _CryptoKey
            m_CreateUserBoxAuto = _CreateUserBoxAuto
			' CType throws InvalidCastException if _Parent is a form of another type.
			m_Parent = CType(_Parent, GUI.Main.FDeviceView)
		End Sub

#End Region

#Region "Main methods"
		''' <summary>
		''' Write Device setting
		''' </summary>
		Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
			' bolResult mirrors executeWrite's result. When it is False the function returns
			' Nothing.
			bolResult = executeWrite()
			If bolResult Then
				'リロード処理を呼ぶ前処理
				Utility.CCommon.SettingDefaultCollection(m_Device.DeviceDataB02)
				Utility.CCommon.AllValidator(m_Device.DeviceDataB02, m_Device)
                m_Device.DeviceData = m_Device.DeviceDataB02.Copy
                m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy
                Return m_Device.Copy()
            End If
			Return Nothing
		End Function

		''' <summary>
		''' Ad:Write MFP device info to local file
		''' </summary>
		''' <remarks>Support</remarks>
		Private Sub writeMfpToFile()
			' The write result goes into m_LoadResult. The file is reread even after a failed
			' write, so m_Device becomes whatever LoadLocalFile returns, including Nothing.
			m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto)
			m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
		End Sub

		''' <summary>
		''' Write MFP device info
		''' </summary>
		''' <remarks>Support</remarks>
		Private Sub writeMfpInfo()
			'Set basic setting address passwrod or create smb share.
			preConvertData(m_Device.DeviceData)

			'3) Write control process
			Dim writeControll As CWriteController
			' The controller receives m_Device after preConvertData has changed its DeviceData in
			' place.
			writeControll = New CWriteController( _
				m_LogFolderPath, _
				m_DataFolderPath, _
				m_CryptoKey, _
				m_Device, _
				m_DeviceManagementInfo, _
				m_CreateUserBoxAuto, _
				m_Parent)

			writeControll.Execute()
			m_LoadResult = writeControll.LoadResult
			' On failure only the error fields are recorded and no message is shown here. An
			' exception from Execute reaches the caller, since nothing here catches it.
			If m_LoadResult = True Then
				m_Device = writeControll.Device
				m_DeviceManagementInfo = writeControll.DeviceManagementInfo
			Else
				m_LastSdkError = writeControll.LastSdkError
				m_LastError = writeControll.LastError
			End If
		End Sub

		''' <summary>
		''' Convert D06~D13 D17~D27
		''' </summary>
		''' <param name="targetData">CDeviceData</param>
		''' <remarks></remarks>
		Private Sub preConvertData(ByVal targetData As CDeviceData)
			' Refreshes shared-folder sending data before a write. Only UpdateData and NoEditData
			' entries are refreshed, and entries with any other flag pass through untouched.
			Dim addrAbbrEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
			Dim programKeyEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
			'Local file don't save password. So it update SMB data without check edit flag.
			For iCount As Integer = 0 To targetData.Address.AbbrCollection.Count - 1
				addrAbbrEditFlag = targetData.Address.AbbrCollection.Item(iCount).EditFlag
				' An address entry flagged UpdateData or NoEditData is refreshed. An entry with
				' any other flag keeps its SendConfiguration as it is.
				If addrAbbrEditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData OrElse addrAbbrEditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData Then
					Utility.CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection.Item(iCount).SendConfiguration.AddressInfo)
				End If
			Next

			For iCount As Integer = 0 To targetData.Address.ProgramKeyCollection.Count - 1
				programKeyEditFlag = targetData.Address.ProgramKeyCollection.Item(iCount).EditFlag
				If programKeyEditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData OrElse programKeyEditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData Then
					Utility.CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection.Item(iCount).SendConfiguration.AddressInfo)
				End If
			Next

            ' Unlike the address entries, the auth setting is refreshed only when it is
            ' NoEditData. An UpdateData auth setting is written as it stands.
            If targetData.Authentication.AuthSetting.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData Then
                Utility.CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
            End If

			' The admin Windows network setting is refreshed whenever the Admin function is
			' loaded, with no edit-flag check.
			If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Admin) Then
				Utility.CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
			End If
		End Sub

		Public Event OnNextLocal(ByVal sender As Double)
#End Region

    End Class

End Namespace
