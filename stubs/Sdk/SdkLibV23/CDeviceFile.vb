' Stand-in helper for the host SDK's SdkLibV23 (not one of the SDK's own names): the stand-in device.
' A device is a file per address in the device folder, holding the device's data and its
' administrator password; the SdkLibV23 controllers read and write it instead of talking to an MFP.
Imports System.IO
Imports System.Reflection
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace DRADEVIO.bt.psa.v2.Standin

    ''' <summary>
    ''' A stand-in device: the file &lt;device folder&gt;/&lt;address&gt;.xml (plain XML). The device
    ''' folder is the environment variable PSA_DEVICE_FOLDER, or else the folder Devices in the data
    ''' folder. Device.DeviceData is the device's data; DeviceDataB01/B02 are not kept.
    ''' </summary>
    Public Class CDeviceFile

        Public Const FolderVariable As String = "PSA_DEVICE_FOLDER"

        Public AdminPassword As String = ""
        Public Device As New CDevice

        ''' <summary>The folder of the stand-in devices.</summary>
        Public Shared Function FolderOf(ByVal strDataFolderPath As String) As String
            Dim strFolder As String = Environment.GetEnvironmentVariable(FolderVariable)
            If String.IsNullOrEmpty(strFolder) Then strFolder = Path.Combine(If(strDataFolderPath, ""), "Devices")
            Return strFolder
        End Function

        ''' <summary>The file of the device at the address.</summary>
        Public Shared Function PathOf(ByVal strDataFolderPath As String, ByVal strAddress As String) As String
            Dim strName As String = If(strAddress, "")
            For Each chrInvalid As Char In Path.GetInvalidFileNameChars()
                strName = strName.Replace(chrInvalid, "_"c)
            Next
            Return Path.Combine(FolderOf(strDataFolderPath), strName.Replace(":"c, "_"c) & ".xml")
        End Function

        ''' <summary>The device at the address, or Nothing when no device answers there.</summary>
        Public Shared Function Open(ByVal strDataFolderPath As String, ByVal strAddress As String) As CDeviceFile
            If String.IsNullOrEmpty(strAddress) Then Return Nothing
            Return CXmlStore.Load(Of CDeviceFile)(PathOf(strDataFolderPath, strAddress))
        End Function

        ''' <summary>Stores the device at the address (its DeviceData only).</summary>
        Public Sub Save(ByVal strDataFolderPath As String, ByVal strAddress As String)
            Dim objStored As New CDeviceFile
            objStored.AdminPassword = AdminPassword
            objStored.Device = Device.Copy()
            objStored.Device.HostAddress = strAddress
            objStored.Device.DeviceDataB01 = Nothing
            objStored.Device.DeviceDataB02 = Nothing
            CXmlStore.Save(objStored, PathOf(strDataFolderPath, strAddress))
        End Sub

        ''' <summary>True when the password is the device's administrator password.</summary>
        Public Function IsAdminPassword(ByVal strPassword As String) As Boolean
            Return String.Equals(If(AdminPassword, ""), If(strPassword, ""))
        End Function

        ''' <summary>The device as a load gives it: DeviceData, DeviceDataB01 and DeviceDataB02 all as stored.</summary>
        Public Function ToLoaded() As CDevice
            Dim objDevice As CDevice = Device.Copy()
            objDevice.DeviceDataB01 = objDevice.DeviceData.Copy()
            objDevice.DeviceDataB02 = objDevice.DeviceData.Copy()
            Return objDevice
        End Function

        ''' <summary>
        ''' Stores the data written to the device: for each function that is loaded and written
        ''' (Address, UserAuth, Admin) its part, and the boxes. Entries to delete are emptied (speed
        ''' dials, groups, program keys, scan texts keep their slot) or removed (users, accounts);
        ''' users and accounts are numbered again, and those marked for it have their counters
        ''' cleared; with objCreateUserBox a new user of a device that
        ''' authenticates itself gets a private box; every stored entry is then "as loaded".
        ''' </summary>
        Public Sub Store(ByVal objData As Device.CDeviceData, ByVal objDeviceManagementInfo As CDeviceManagementInfo, ByVal blnCreateUserBoxAuto As Boolean)
            Dim objNew As Device.CDeviceData = objData.Copy()

            With objNew.Address
                For i As Integer = 0 To .AbbrCollection.Count - 1
                    If .AbbrCollection(i).EditFlag = EEditFlag.DeleteData Then
                        Dim objAbbr As New Device.Address.CAbbr
                        objAbbr.AbbrNo = .AbbrCollection(i).AbbrNo
                        .AbbrCollection(i) = objAbbr
                    End If
                Next
                For i As Integer = 0 To .GroupAbbrCollection.Count - 1
                    If .GroupAbbrCollection(i).EditFlag = EEditFlag.DeleteData Then
                        Dim objGroup As New Device.Address.CGroupAbbr
                        objGroup.GroupAbbrNo = .GroupAbbrCollection(i).GroupAbbrNo
                        .GroupAbbrCollection(i) = objGroup
                    End If
                Next
                For i As Integer = 0 To .ProgramKeyCollection.Count - 1
                    If .ProgramKeyCollection(i).EditFlag = EEditFlag.DeleteData Then
                        Dim objProgramKey As New Device.Address.CProgramKey
                        objProgramKey.KeyNo = .ProgramKeyCollection(i).KeyNo
                        .ProgramKeyCollection(i) = objProgramKey
                    End If
                Next
            End With

            With objNew.DeviceAdminSetting.PermanentSetting.Scan
                For Each objList As IList In New IList() {.SubjectSettingList, .ContentSettingList, .PrefixSettingList, .SuffixSettingList}
                    For Each objItem As Object In objList
                        If objItem.EditFlag = EEditFlag.DeleteData Then
                            objItem.ClearData()
                            objItem.EditFlag = EEditFlag.NonData
                        End If
                    Next
                Next
            End With

            With objNew.Authentication
                For i As Integer = .UserCollection.Count - 1 To 0 Step -1
                    If .UserCollection(i).EditFlag = EEditFlag.DeleteData Then .UserCollection.RemoveAt(i)
                Next
                For i As Integer = 0 To .UserCollection.Count - 1
                    .UserCollection(i).AuthUserSetting.AuthNo = CStr(i + 1)
                    .UserCollection(i).AuthCounter.AuthNo = CStr(i + 1)
                    If .UserCollection(i).IsExecuteCounterClear Then
                        With .UserCollection(i).AuthCounter
                            .TotalCounterList.Clear()
                            .CopyCounterList.Clear()
                            .PrintCounterList.Clear()
                            .ScanFaxCounterList.Clear()
                            .TotalSizeCounterList.Clear()
                        End With
                        .UserCollection(i).IsExecuteCounterClear = False
                    End If
                    If blnCreateUserBoxAuto AndAlso .UserCollection(i).EditFlag = EEditFlag.CreateData _
                            AndAlso Not .AuthSetting.AuthMode.IsAuthTypeServer() Then
                        Dim objBox As New Device.Box.CBoxInfo
                        objBox.BoxID = emptyBoxId(objNew.DeviceBox.UserBoxList)
                        objBox.ComInf.BoxName = .UserCollection(i).AuthUserSetting.AuthNo
                        objBox.ComInf.BoxAttribute.Attribute = "Private"
                        objBox.CreateInf.UserName = .UserCollection(i).AuthUserSetting.UserName
                        objNew.DeviceBox.UserBoxList.Add(objBox)
                    End If
                Next
                For i As Integer = .TrackCollection.Count - 1 To 0 Step -1
                    If .TrackCollection(i).EditFlag = EEditFlag.DeleteData Then .TrackCollection.RemoveAt(i)
                Next
                For i As Integer = 0 To .TrackCollection.Count - 1
                    .TrackCollection(i).TrackSetting.TrackID = CStr(i + 1)
                    .TrackCollection(i).TrackCounter.TrackID = CStr(i + 1)
                    If .TrackCollection(i).IsExecuteCounterClear Then
                        .TrackCollection(i).TrackCounter.TotalCounterList.Clear()
                        .TrackCollection(i).IsExecuteCounterClear = False
                    End If
                Next
            End With

            settleFlags(objNew)

            With Device.DeviceData
                If isWritten(objDeviceManagementInfo, EFunction.Address) Then .Address = objNew.Address
                If isWritten(objDeviceManagementInfo, EFunction.UserAuth) Then .Authentication = objNew.Authentication
                If isWritten(objDeviceManagementInfo, EFunction.Admin) Then .DeviceAdminSetting = objNew.DeviceAdminSetting
                If isWritten(objDeviceManagementInfo, EFunction.Address) Then
                    ' The scan titles, texts, prefixes and suffixes (and the default title and text)
                    ' belong to the address book: they are written with it.
                    With .DeviceAdminSetting.PermanentSetting.Scan
                        .SubjectSettingList = objNew.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList
                        .ContentSettingList = objNew.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList
                        .PrefixSettingList = objNew.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList
                        .SuffixSettingList = objNew.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList
                        .ScanDefault.SendDetailMode.Email = objNew.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
                    End With
                End If
                .DeviceBox = objNew.DeviceBox
            End With
        End Sub

        Private Shared Function isWritten(ByVal objDeviceManagementInfo As CDeviceManagementInfo, ByVal enmFunction As EFunction) As Boolean
            Dim objLoadConfig As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(enmFunction)
            Return objLoadConfig IsNot Nothing AndAlso objLoadConfig.DoLoad AndAlso objLoadConfig.DoWrite
        End Function

        ''' <summary>One more than the highest box id.</summary>
        Private Shared Function emptyBoxId(ByVal objList As Device.Box.CUserBoxList) As String
            Dim intMax As Integer = 0
            For Each objBox As Device.Box.CBoxInfo In objList
                Dim intId As Integer
                If Integer.TryParse(objBox.BoxID, intId) AndAlso intId > intMax Then intMax = intId
            Next
            Return CStr(intMax + 1)
        End Function

        ''' <summary>Every edit flag in the data becomes NoEditData (as loaded), but NonData (an empty slot).</summary>
        Private Shared Sub settleFlags(ByVal objValue As Object)
            If objValue Is Nothing OrElse TypeOf objValue Is String OrElse objValue.GetType().IsValueType Then Exit Sub
            If TypeOf objValue Is IList Then
                For Each objItem As Object In DirectCast(objValue, IList)
                    settleFlags(objItem)
                Next
                Exit Sub
            End If
            For Each objField As FieldInfo In CDeep.FieldsOf(objValue.GetType())
                If objField.FieldType Is GetType(EEditFlag) Then
                    If DirectCast(objField.GetValue(objValue), EEditFlag) <> EEditFlag.NonData Then objField.SetValue(objValue, EEditFlag.NoEditData)
                Else
                    settleFlags(objField.GetValue(objValue))
                End If
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Base of the stand-in SdkLibV23 controllers: what they are given and the result of a talk
    ''' with the stand-in device.
    ''' </summary>
    Public MustInherit Class CDeviceController

        Protected m_LogFolderPath As String
        Protected m_DataFolderPath As String
        Protected m_CryptoKey As String
        Protected m_DeviceManagementInfo As CDeviceManagementInfo
        Protected m_Device As CDevice
        Protected m_LoadResult As Boolean
        Protected m_LastError As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR

        Protected Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_CryptoKey = _CryptoKey
            m_DeviceManagementInfo = _DeviceManagementInfo
        End Sub

        ''' <summary>True when the talk with the device succeeded.</summary>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_LoadResult
            End Get
        End Property

        ''' <summary>The device as it is after the talk (on success).</summary>
        Public ReadOnly Property Device() As CDevice
            Get
                Return m_Device
            End Get
        End Property

        ''' <summary>The management info after the talk (on success).</summary>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LastError() As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>The error as a number.</summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return CInt(m_LastError)
            End Get
        End Property

        ''' <summary>
        ''' The device at the management info's address, with the administrator password checked
        ''' when asked; Nothing (and the error set) when it does not answer or refuses the password.
        ''' </summary>
        Protected Function openDevice(ByVal blnCheckPassword As Boolean) As CDeviceFile
            m_LoadResult = False
            Dim objFile As CDeviceFile = CDeviceFile.Open(m_DataFolderPath, m_DeviceManagementInfo.HostAddress)
            If objFile Is Nothing Then
                m_LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.D1
                Return Nothing
            End If
            If blnCheckPassword AndAlso Not objFile.IsAdminPassword(m_DeviceManagementInfo.AdminInfo.Password) Then
                m_LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.D2
                Return Nothing
            End If
            Return objFile
        End Function

        ''' <summary>Stores the device; sets the result (D3 when it can't be stored).</summary>
        Protected Function saveDevice(ByVal objFile As CDeviceFile) As Boolean
            Try
                objFile.Save(m_DataFolderPath, m_DeviceManagementInfo.HostAddress)
            Catch ex As Exception
                m_LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.D3
                Return False
            End Try
            succeed(objFile)
            Return True
        End Function

        ''' <summary>Success: the device as loaded now and a copy of the management info.</summary>
        Protected Sub succeed(ByVal objFile As CDeviceFile)
            m_Device = objFile.ToLoaded()
            m_DeviceManagementInfo = m_DeviceManagementInfo.Copy()
            m_LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.NoError
            m_LoadResult = True
        End Sub

    End Class

End Namespace
