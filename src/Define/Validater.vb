Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define

    ''' <summary>
    ''' The validation engine: the definition trees (Def*), loaded once per device window by Init,
    ''' the Execute checks of the data objects, and the error state of the last check. A module, so
    ''' its members are also reached unqualified where Define is imported, and from the checks
    ''' under Define.Valid (which write this state through CommonCheck).
    ''' </summary>
    Public Module Validater

#Region "定数"
        ''' <summary>The definitions file, in the plug-in's data folder.</summary>
        Public Const DEFINE_FILE_NAME As String = "R1Ph30ValidateDefine.xml"
#End Region

#Region "エラー情報"
        ''' <summary>Why the last failed item failed.</summary>
        Public ErrorStatus As Fixed.ERR_STATUS
        ''' <summary>The characters that are not allowed (FormatPattern failures), otherwise "".</summary>
        Public ErrorFormatPatternValue As String = ""
        ''' <summary>The zero-based list position of the last failed list entry.</summary>
        Public ErrorArrayPoint As Integer
        ''' <summary>The failed items (ErrorListItem) of the checks that report all failures.</summary>
        Public ErrorLists As New ArrayList

        ''' <summary>The failed item of the checks that stop at the first failure.</summary>
        Public ErrorItem_ABBR As Fixed.ABBR
        Public ErrorItem_GROUP_ABBR As Fixed.GROUP_ABBR
        Public ErrorItem_SCAN As Fixed.SCAN
        Public ErrorItem_AUTH_SETTING As Fixed.AUTH_SETTING
        Public ErrorItem_TRACK_SETTING As Fixed.TRACK_SETTING
        Public ErrorItem_AUTH_USER_SETTING As Fixed.AUTH_USER_SETTING
        Public ErrorItem_AUTH_COUNTER As Fixed.AUTH_COUNTER
#End Region

#Region "定義"
        Public DefAddress_Abbr As New Objects.Address.CAbbr
        Public DefAddress_GroupAbbr As New Objects.Address.CGroupAbbr
        Public DefAddress_ProgramKey As New Objects.Address.CProgramKey
        Public DefDevicePermanentSetting_Scan As New Objects.DevicePermanentSetting.CScan
        Public DefDevicePermanentSetting_Fax As New Objects.DevicePermanentSetting.CFax
        Public DefAuth_AuthSetting As New Objects.Auth.CAuthSetting
        Public DefAuth_TrackSetting As New Objects.Auth.CTrackSetting
        Public DefAuth_AuthUserSetting As New Objects.Auth.CAuthUserSetting
        Public DefDevicePermanentSetting_Admin As New Objects.DevicePermanentSetting.CAdmin
        Public DefDevicePermanentSetting_DateTime As New Objects.DevicePermanentSetting.CDateTime
        Public DefDevicePermanentSetting_Power As New Objects.DevicePermanentSetting.CPower
        Public DefDevicePermanentSetting_WeeklyTimer As New Objects.DevicePermanentSetting.CWeeklyTimer
        Public DefDevicePermanentSetting_WorkingDayInf As New Objects.DevicePermanentSetting.CWorkingDayInf
        Public DefDeviceInfoDetail_TcpipGeneral As New Objects.DeviceInfoDetail.CTcpipGeneral
        Public DefDeviceInfoDetail_TcpSocket As New Objects.DeviceInfoDetail.CTcpSocket
        Public DefDeviceInfoDetail_WindowsNetwork As New Objects.DeviceInfoDetail.CWindowsNetwork
#End Region

#Region "初期化"
        ''' <summary>
        ''' Loads the definition trees from DEFINE_FILE_NAME in strDataFolderPath and clears the
        ''' error list. The file is an XML document whose root holds one element per tree, named
        ''' as the Def field without "Def" (e.g. Address_Abbr); below it, elements follow the tree's
        ''' field names down to the definition items, whose attributes are CDefineItem's fields
        ''' (Necessary, Type, MinLength, MaxLength, Min, Max, FormatPattern, and EnumValue with the
        ''' values separated by "|"). An item the file leaves out has no constraint, and with no
        ''' file nothing is constrained. A name the trees do not have is an error in the file and
        ''' throws InvalidDataException. The definitions are the same for every market area, host
        ''' and management mode, so those arguments choose nothing.
        ''' </summary>
        Public Sub Init(ByVal strDataFolderPath As String, ByVal strMarketArea As String, _
                        ByVal blnIsLocalFileManagement As Boolean, ByVal strHostAddress As String)

            DefAddress_Abbr = New Objects.Address.CAbbr
            DefAddress_GroupAbbr = New Objects.Address.CGroupAbbr
            DefAddress_ProgramKey = New Objects.Address.CProgramKey
            DefDevicePermanentSetting_Scan = New Objects.DevicePermanentSetting.CScan
            DefDevicePermanentSetting_Fax = New Objects.DevicePermanentSetting.CFax
            DefAuth_AuthSetting = New Objects.Auth.CAuthSetting
            DefAuth_TrackSetting = New Objects.Auth.CTrackSetting
            DefAuth_AuthUserSetting = New Objects.Auth.CAuthUserSetting
            DefDevicePermanentSetting_Admin = New Objects.DevicePermanentSetting.CAdmin
            DefDevicePermanentSetting_DateTime = New Objects.DevicePermanentSetting.CDateTime
            DefDevicePermanentSetting_Power = New Objects.DevicePermanentSetting.CPower
            DefDevicePermanentSetting_WeeklyTimer = New Objects.DevicePermanentSetting.CWeeklyTimer
            DefDevicePermanentSetting_WorkingDayInf = New Objects.DevicePermanentSetting.CWorkingDayInf
            DefDeviceInfoDetail_TcpipGeneral = New Objects.DeviceInfoDetail.CTcpipGeneral
            DefDeviceInfoDetail_TcpSocket = New Objects.DeviceInfoDetail.CTcpSocket
            DefDeviceInfoDetail_WindowsNetwork = New Objects.DeviceInfoDetail.CWindowsNetwork
            ErrorLists.Clear()

            Dim strFileName As String = Path.Combine(strDataFolderPath, DEFINE_FILE_NAME)
            If Not File.Exists(strFileName) Then Return

            Dim objDocument As New XmlDocument
            objDocument.Load(strFileName)
            For Each objTree As XmlElement In objDocument.DocumentElement.SelectNodes("*")
                Dim objField As Reflection.FieldInfo = GetType(Validater).GetField("Def" & objTree.Name)
                If objField Is Nothing Then
                    Throw New InvalidDataException(strFileName & ": no definition tree " & objTree.Name)
                End If
                loadNode(objTree, objField.GetValue(Nothing), objTree.Name)
            Next

        End Sub

        ''' <summary>Applies the child elements of objElement to the fields of objNode.</summary>
        Private Sub loadNode(ByVal objElement As XmlElement, ByVal objNode As Object, ByVal strPath As String)
            For Each objChild As XmlElement In objElement.SelectNodes("*")
                Dim strChildPath As String = strPath & "." & objChild.Name
                Dim objField As Reflection.FieldInfo = objNode.GetType().GetField(objChild.Name)
                If objField Is Nothing Then
                    Throw New InvalidDataException(DEFINE_FILE_NAME & ": no definition " & strChildPath)
                End If
                Dim objValue As Object = objField.GetValue(objNode)
                If TypeOf objValue Is CDefineItem Then
                    loadItem(objChild, DirectCast(objValue, CDefineItem), strChildPath)
                Else
                    loadNode(objChild, objValue, strChildPath)
                End If
            Next
        End Sub

        ''' <summary>Sets the CDefineItem fields named by the attributes of objElement.</summary>
        Private Sub loadItem(ByVal objElement As XmlElement, ByVal objItem As CDefineItem, ByVal strPath As String)
            For Each objAttribute As XmlAttribute In objElement.Attributes
                Dim objField As Reflection.FieldInfo = GetType(CDefineItem).GetField(objAttribute.Name)
                If objField Is Nothing Then
                    Throw New InvalidDataException(DEFINE_FILE_NAME & ": no constraint " & objAttribute.Name & " on " & strPath)
                End If
                If objField.FieldType Is GetType(Boolean) Then
                    objField.SetValue(objItem, Boolean.Parse(objAttribute.Value))
                ElseIf objField.FieldType Is GetType(String()) Then
                    objField.SetValue(objItem, objAttribute.Value.Split("|"c))
                Else
                    objField.SetValue(objItem, objAttribute.Value)
                End If
            Next
        End Sub
#End Region

#Region "チェック"
        ''' <summary>Checks a speed dial; on failure see ErrorItem_ABBR, ErrorStatus.</summary>
        Public Function Execute(ByVal objAbbr As DataObjectV23.Device.Address.CAbbr) As Boolean
            Return Valid.Address.Abbr.Valid(objAbbr, DefAddress_Abbr)
        End Function

        ''' <summary>
        ''' Checks a group; on failure see ErrorItem_GROUP_ABBR, ErrorArrayPoint, ErrorStatus.
        ''' ErrorArrayPoint starts at 0, so after a member-count failure 0 tells "no member".
        ''' </summary>
        Public Function Execute(ByVal objGroupAbbr As DataObjectV23.Device.Address.CGroupAbbr) As Boolean
            ErrorArrayPoint = 0
            Return Valid.Address.GroupAbbr.Valid(objGroupAbbr, DefAddress_GroupAbbr)
        End Function

        ''' <summary>Checks a program key; on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objProgramKey As DataObjectV23.Device.Address.CProgramKey) As Boolean
            Return Valid.Address.ProgramKey.Valids(objProgramKey, DefAddress_ProgramKey)
        End Function

        ''' <summary>Checks the scan texts; on failure see ErrorItem_SCAN, ErrorArrayPoint, ErrorStatus.</summary>
        Public Function Execute(ByVal objScan As DataObjectV23.Device.AdminSetting.Permanent.CScan) As Boolean
            ErrorArrayPoint = 0
            Return Valid.DevicePermanentSetting.Scan.Valid(objScan, DefDevicePermanentSetting_Scan)
        End Function

        ''' <summary>Checks the authentication settings; on failure see ErrorItem_AUTH_SETTING, ErrorStatus.</summary>
        Public Function Execute(ByVal objAuthSetting As DataObjectV23.Device.UserAuth.CAuthSetting) As Boolean
            Return Valid.UserAuth.AuthSetting.Valid(objAuthSetting, DefAuth_AuthSetting)
        End Function

        ''' <summary>Checks an account under the authentication settings; on failure see ErrorItem_TRACK_SETTING, ErrorStatus.</summary>
        Public Function Execute(ByVal objAuthSetting As DataObjectV23.Device.UserAuth.CAuthSetting, _
                                ByVal objTrackSetting As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As Boolean
            Return Valid.UserAuth.TrackSetting.Valid(objAuthSetting, objTrackSetting, DefAuth_TrackSetting)
        End Function

        ''' <summary>Checks a user; on failure see ErrorItem_AUTH_USER_SETTING, ErrorStatus.</summary>
        Public Function Execute(ByVal objAuthUserSetting As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As Boolean
            Return Valid.UserAuth.AuthUserSetting.Valid(objAuthUserSetting, DefAuth_AuthUserSetting)
        End Function

        ''' <summary>Checks the administrator details; on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objAdmin As DataObjectV23.Device.AdminSetting.Permanent.CAdmin) As Boolean
            Return Valid.DevicePermanentSetting.Admin.Valids(objAdmin, DefDevicePermanentSetting_Admin)
        End Function

        ''' <summary>Checks the date and time settings; on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objDateTime As DataObjectV23.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Return Valid.DevicePermanentSetting.DateTime.Valids(objDateTime, DefDevicePermanentSetting_DateTime)
        End Function

        ''' <summary>Checks the fax settings (both lines); on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objFax As DataObjectV23.Device.AdminSetting.Permanent.CPermanentFax) As Boolean
            Return Valid.DevicePermanentSetting.Fax.Valids(objFax, DefDevicePermanentSetting_Fax)
        End Function

        ''' <summary>Checks the power settings; on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objPower As DataObjectV23.Device.AdminSetting.Permanent.CPower) As Boolean
            Return Valid.DevicePermanentSetting.Power.Valids(objPower, DefDevicePermanentSetting_Power)
        End Function

        ''' <summary>Checks the weekly timer; on failure ErrorLists holds every failed item (list entries with ErrorArrayPoint).</summary>
        Public Function Execute(ByVal objWeeklyTimer As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean
            ErrorArrayPoint = 0
            Return Valid.DevicePermanentSetting.WeeklyTimer.Valids(objWeeklyTimer, DefDevicePermanentSetting_WeeklyTimer)
        End Function

        ''' <summary>Checks the working-day calendar; on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objWorkingDay As DataObjectV23.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
            ErrorArrayPoint = 0
            Return Valid.DevicePermanentSetting.WorkingDayInf.Valids(objWorkingDay, DefDevicePermanentSetting_WorkingDayInf)
        End Function

        ''' <summary>Checks the TCP/IP settings (address and DNS); on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objTcpipGeneral As DataObjectV23.Device.AdminSetting.Network.CTcpipGeneral) As Boolean
            ErrorArrayPoint = 0
            Return Valid.DeviceInfoDetail.TcpipGeneral.Valids(objTcpipGeneral, DefDeviceInfoDetail_TcpipGeneral)
        End Function

        ''' <summary>Checks the TCP socket settings of a device; on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objTcpSocket As DataObjectV23.Device.AdminSetting.Network.CTcpSocket, _
                                ByVal objDeviceInfo As DataObjectV23.CDevice) As Boolean
            Return Valid.DeviceInfoDetail.TcpSocket.Valids(objTcpSocket, DefDeviceInfoDetail_TcpSocket, objDeviceInfo)
        End Function

        ''' <summary>Checks the Windows network settings; on failure ErrorLists holds every failed item.</summary>
        Public Function Execute(ByVal objWindowsNetwork As DataObjectV23.Device.AdminSetting.Network.CWindowsNetwork) As Boolean
            ErrorArrayPoint = 0
            Return Valid.DeviceInfoDetail.WindowsNetwork.Valids(objWindowsNetwork, DefDeviceInfoDetail_WindowsNetwork)
        End Function
#End Region

    End Module

End Namespace
