' Loads an MFP's device settings and builds the device view window that shows them.
' FirstLoadDeviceSetting may first run a super restore when user-auth loading is configured, and
' then titles a new FDeviceView with the loaded functions and the device identity.
' LoadDeviceSetting calls executeLoad and, on success, normalizes the DeviceDataB02 snapshot and
' copies it into DeviceData and DeviceDataB01. loadMfpInfo reads from the device through
' CLoadController, while loadLocalMfpInfo and loadLocalMfpInfoV4 read a saved local file. Each of
' them leaves its outcome in m_Device, m_LoadResult and the error fields, which the public members
' read afterwards.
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


	Partial Public Class CMfpLoadControl

#Region "Variable"
		Private m_Phase2Plugin As CR1Ph30Plugin
		Private m_DeviceManagementInfo As CDeviceManagementInfo
		Private m_Device As CDevice
		Private m_DataFolderPath As String
		Private m_LogFolderPath As String
        Private m_HelpFolderPath As String

        ''' <summary>
        ''' Set by loadMfpInfo from the controller's result, and set to True by the local loaders on
        ''' success. A failed local load leaves it as it was.
        ''' </summary>
        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
		Private m_LastError As CSdkSequence.ESDKLIBERROR
		''' <summary>
		''' When True, CLoadController gets mode and isAll as False, and loadMfpInfo shows no error
		''' message.
		''' </summary>
		Private m_Reload As Boolean
		Private m_Parent As GUI.Main.FDeviceView

#End Region

#Region "Constructor"

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, _
                       ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, ByVal _Phase2Plugin As CR1Ph30Plugin, _
                       ByVal _Parent As Form, Optional ByVal _Reload As Boolean = False)
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_Phase2Plugin = _Phase2Plugin
            m_Reload = _Reload
            ' CType throws InvalidCastException if _Parent is a form of another type, and a
            ' Nothing parent stays Nothing.
            m_Parent = CType(_Parent, GUI.Main.FDeviceView)
        End Sub

#End Region

#Region "Main methods"

#Region "Super Restore"
        ''' <summary>
        ''' Returns Nothing only when super restore ran and its Execute returned False. In every
        ''' other case it returns a new, titled view.
        ''' </summary>
        Public Function FirstLoadDeviceSetting() As Form
            Dim loadConfigAuthSettig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.UserAuth)
            Dim view As GUI.Main.FDeviceView
            Dim lastAccess As String
            ' Super restore is considered only when a UserAuth load config exists and has DoLoad
            ' set.
            If loadConfigAuthSettig IsNot Nothing AndAlso loadConfigAuthSettig.DoLoad Then
                If m_DeviceManagementInfo.SuperRestoreInfo.Enable Then
                    Dim restoreView As GUI.Main.SuperRestore.CSuperRestoreControl
                    restoreView = New GUI.Main.SuperRestore.CSuperRestoreControl(m_DeviceManagementInfo, m_Phase2Plugin.LogFolderPath, m_Phase2Plugin.DataFolderPath, m_Phase2Plugin.HelpFolderPath)
                    If restoreView.Init(m_Phase2Plugin.DataFolderPath, m_Phase2Plugin.CryptoKey) = True Then
                        If restoreView.Execute() = False Then
                            Return Nothing
                        End If
                    Else
                        ' A failed Init turns super restore off and clears its file name, so the
                        ' view gets info that carries no pending restore.
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                    End If
                    ' Runs after both a successful Execute and a failed Init, so the view always
                    ' gets the restore control's info in place of the original.
                    m_DeviceManagementInfo = restoreView.DeviceManagementInfo
                End If
            End If
            view = New GUI.Main.FDeviceView(m_Phase2Plugin)
            view.LogFolderPath = m_LogFolderPath
            view.TargetDevice = m_Device
            view.TargetDeviceManagementInfo = m_DeviceManagementInfo
            lastAccess = ""
            With m_DeviceManagementInfo
                ' The title parts follow LoadConfigList order. For example, with Address and
                ' UserAuth loaded in that order, the title becomes "<address text>/<auth text> -
                ' Group:Register:Host". If nothing loads, it starts with " - ".
                For i As Integer = 0 To .LoadConfigList.Count - 1
                    Dim loadConfig = .LoadConfigList.Item(i)
                    Select Case loadConfig.FunctionKind
                        Case InterfaceDefine.CEnumDefine.EFunction.Address
                            If loadConfig.DoLoad Then
                                If lastAccess <> "" Then
                                    lastAccess = lastAccess & "/"
                                End If
                                lastAccess = lastAccess & Library.CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                            End If
                        Case InterfaceDefine.CEnumDefine.EFunction.Admin
                            If loadConfig.DoLoad Then
                                If lastAccess <> "" Then
                                    lastAccess = lastAccess & "/"
                                End If
                                lastAccess = lastAccess & Library.CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                            End If
                        Case InterfaceDefine.CEnumDefine.EFunction.UserAuth
                            If loadConfig.DoLoad Then
                                If lastAccess <> "" Then
                                    lastAccess = lastAccess & "/"
                                End If
                                lastAccess = lastAccess & Library.CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                            End If
                    End Select
                Next
                ' The device identity is appended whether or not any function name was added.
                lastAccess = lastAccess & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With
            view.Text = lastAccess
            Return view
        End Function
#End Region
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

		''' <summary>
		''' Load Device setting
		''' </summary>
		Public Function LoadDeviceSetting() As CDevice
			' On failure the device is not returned. Callers read LastError for the reason.
			If Not executeLoad() Then
				Return Nothing
			End If
			' B02 is normalized first, so both snapshots taken from it carry the defaults and the
			' validation results.
			Utility.CCommon.SettingDefaultCollection(m_Device.DeviceDataB02)
			Utility.CCommon.AllValidator(m_Device.DeviceDataB02, m_Device)
            ' 起動時と制御処理終了時の比較用のデータがそろう
            m_Device.DeviceData = m_Device.DeviceDataB02.Copy
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy
            Return m_Device
		End Function

		''' <summary>
		''' Marks every named address, group, program key, track and user entry as UpdateData.
		''' Entries with an empty name keep their current flag.
		''' </summary>
		Private Sub SetEditFlag()
			' Each element is cast from Object, so an element of another type throws
			' InvalidCastException. In VB a Nothing name compares equal to "", so such entries are
			' skipped as well.
			Dim objTemp As Object
			'アドレス帳項目
			For Each objTemp In m_Device.DeviceData.Address.AbbrCollection
				With CType(objTemp, CAbbr)
					If .Name <> "" Then
						.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
					End If
				End With
			Next
			For Each objTemp In m_Device.DeviceData.Address.GroupAbbrCollection
				With CType(objTemp, CGroupAbbr)
					If .Name <> "" Then
						.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
					End If
				End With
			Next
			For Each objTemp In m_Device.DeviceData.Address.ProgramKeyCollection
				With CType(objTemp, CProgramKey)
					If .Name <> "" Then
						.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
					End If
				End With
			Next
			' Tracks and users are checked by the name inside their nested setting objects, not by
			' a top-level Name.
			For Each objTemp In m_Device.DeviceData.Authentication.TrackCollection
				With CType(objTemp, CTrackInfo)
					If .TrackSetting.TrackName <> "" Then
                        .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
					End If
				End With
			Next
			For Each objTemp In m_Device.DeviceData.Authentication.UserCollection
				With CType(objTemp, CUserInfo)
					If .AuthUserSetting.UserName <> "" Then
						.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
					End If
				End With
			Next
		End Sub

		''' <summary>
		''' Load MFP device info execute MFP library
		''' </summary>
		''' <remarks>Support</remarks>
		Private Sub loadMfpInfo()
			Dim loadControll As CLoadController
			' An exception is shown to the user and ends the load as failed. Callers see only
			' m_LoadResult, m_LastSdkError and m_LastError.
			Try
                ' Both flags are the inverse of m_Reload, so a first load passes True for each and
                ' a reload passes False.
                Dim mode As Boolean = Not m_Reload
                Dim isAll As Boolean = Not m_Reload
                loadControll = New CLoadController(m_LogFolderPath, m_DataFolderPath, m_Phase2Plugin.CryptoKey, m_DeviceManagementInfo, m_Parent, mode, isAll, m_Reload)
                loadControll.Execute()
				m_LoadResult = loadControll.LoadResult
				If m_LoadResult = True Then
					' On success the device and the management info are replaced by the
					' controller's. The error fields keep whatever values they held before.
					m_Device = loadControll.Device
					m_DeviceManagementInfo = loadControll.DeviceManagementInfo
				Else
					m_LastSdkError = loadControll.LastSdkError
					m_LastError = loadControll.LastError

					' Messages appear only on a first load, and the NoError and D2 errors never
					' produce one.
					If Not m_Reload Then
						Select Case m_LastError
							Case CSdkSequence.ESDKLIBERROR.NoError, CSdkSequence.ESDKLIBERROR.D2
							Case Else
                                Dim msgBox As New Library.CMessageBox(m_Phase2Plugin.MessageBoxTitle)
                                msgBox.ShowErrorMsg("Message_LoadError", "")
                        End Select
					End If
				End If
			Catch ex As Exception
				Dim msgBox As New Library.CMessageBox(m_Phase2Plugin.MessageBoxTitle)
				msgBox.ShowSystemErrorMsg(ex.Message)
			Finally
				' Runs whether Execute returned or threw, dropping the controller and forcing a
				' garbage collection.
				loadControll = Nothing
                GC.Collect()
			End Try
		End Sub

		''' <summary>
		''' Load MFP device info from local file
		''' </summary>
		''' <remarks>Support</remarks>
		Private Sub loadLocalMfpInfo()
			' If the file yields Nothing, m_LoadResult and m_LastError are left unchanged.
			m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_Phase2Plugin.CryptoKey)
			If m_Device IsNot Nothing Then
				m_LoadResult = True
				' Assigns the enum member whose value is zero.
				m_LastError = 0
			End If
		End Sub

        Public Event OnNextLocal(ByVal sender As Double)

#End Region

#Region "Main methods"
		''' <summary>
		''' Load MFP device info On V4
		''' </summary>
        Private Sub loadLocalMfpInfoV4()
            ' Same steps as loadLocalMfpInfo, with the same unchanged state when LoadLocalFile
            ' returns Nothing.
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_Phase2Plugin.CryptoKey)
            If m_Device IsNot Nothing Then
                m_LoadResult = True
                m_LastError = 0
            End If
        End Sub
#End Region

#Region "Property"

        ''' <summary>
        ''' Reflects any replacement made by super restore or by a successful device load.
        ''' </summary>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property
#End Region
    End Class

End Namespace
