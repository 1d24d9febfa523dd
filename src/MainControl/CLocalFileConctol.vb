' Moves device settings between in-memory CDevice objects and encrypted backup files through
' CBackupDataFactory. Loading goes through LoadFromFileWithCrypto and takes the Device of the
' first MFP entry in the container. Saving wraps a CDevice and converted management info in a
' container and writes it with SaveWithCryptoTo. When no file has been loaded yet, SaveLocalFile
' builds a default device with createNewDeviceData, which asks for a network fax type in a dialog
' and fills in fixed capacities and defaults. WriteToLocalFile settles pending edit flags before
' writing: it creates boxes, drops deleted entries and renumbers users and tracks, so the flags
' must still show the pending edits when it is called. All members are Shared and keep no state
' between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.BackupV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace MainControl

    ''' <summary>
    '''  LocalFile操作を担当するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLocalFileConctol

        ''' <summary>
        ''' LocalFileを保存する
        ''' </summary>
        ''' <param name="loadFilename">ロードするファイル名</param>
        ''' <param name="loadCryptoKey">ロードファイルの暗号鍵</param>
        ''' <param name="saveFileName">保存するファイル名</param>
        ''' <param name="saveCryptoKey">保存ファイルの暗号鍵</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報.<br/>機種名とか使われます</param>
        ''' <param name="helpFolderPath">ヘルプファイルのパス</param>
        ''' <returns></returns>
        ''' <remarks>true: 成功,false: 失敗</remarks>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, _
                                             ByVal loadCryptoKey As String, _
                                             ByVal saveFileName As String, _
                                             ByVal saveCryptoKey As String, _
                                             ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                             ByVal helpFolderPath As String _
                                             ) As Boolean

            ' 保存処理で作成するBackupのコンテナ
            Dim container As CCommonBackupContainer

            ' An empty loadFilename means no settings file has been loaded yet, so a new default
            ' device is built and written instead. Equals is called on the argument itself, so
            ' loadFilename must not be Nothing.
            If loadFilename.Equals("") Then
                ' 設定が読み込まれていなければ
                Dim device As CDevice
                ' This opens the modal setup dialog, so the save below cannot start until the user
                ' has closed it.
                device = createNewDeviceData(_DeviceManagementInfo, helpFolderPath) ' 新規作成した設定データでファイルにする

                ' 保存用のインスタンスの生成
                container = CBackupDataFactory.CreateBackupContainer( _
                            CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), device _
                          )

                ' 保存
                Return CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
            Else
                ' 設定が読み込まれている場合

                ' 読み込み
                container = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

                ' A Nothing container means the file could not be read with loadCryptoKey, and
                ' nothing is written in that case.
                If container Is Nothing Then
                    ' 読み込みに失敗していれば戻る
                    Return False
                End If

                ' Only a container whose header version is exactly the string "2.0" is rewritten.
                ' It was loaded with loadCryptoKey and is saved with saveCryptoKey, so the same
                ' content can move to a new file name and key. Any other version returns False and
                ' leaves saveFileName untouched.
                If container.FileHeader.FileFormatVersion.Equals("2.0") Then
                    ' v2.0であれば
                    ' 保存
                    Return CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
                Else
                    ' v2.0でない場合
                    ' 保存せず戻る
                    Return False
                End If

            End If

        End Function

        ''' <summary>
        ''' Reads a file and returns a Copy of the Device held by its first MFP entry, so the caller
        ''' can edit the result without touching the loaded container. Returns Nothing when the file
        ''' cannot be read or has no usable first entry.
        ''' </summary>
        Public Shared Function GetDeviceData(loadFilename As String, _
                                       loadCryptoKey As String _
                                       ) As CDevice

            Dim container As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)


            ' Each guard below returns Nothing instead of throwing, and their order matters: every
            ' check dereferences what the previous one proved present. For example, Count is read
            ' only after MfpDataList is known to exist.
            If container Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            ' Only index 0 is used. Any further MFP entries in the container are ignored.
            If container.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            ' データの破壊を防ぐためコピーを返す
            Return container.MfpDataList(0).IntegratedMfpData.Device.Copy()

        End Function

        ''' <summary>
        ''' LocalFileを読み込む
        ''' </summary>
        ''' <param name="_DataFolderPath">データフォルダ</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <param name="cryptoKey">LocalFileを読み込むための暗号鍵.<br/>nullもしくは""の場合、暗号化せずに読み込む.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice

            ' The path is built by plain concatenation, so _DataFolderPath must already end with a
            ' directory separator. A folder "C:\data\" and LocalFileName "a.csl" give
            ' "C:\data\a.csl". WriteToLocalFile writes to the same path.
            Dim container As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            If container Is Nothing Then
                Return Nothing
            End If

            ' Returns the Device object from the first entry itself, rather than a Copy as
            ' GetDeviceData does.
            Return container.MfpDataList.Item(0).IntegratedMfpData.Device

        End Function

        ''' <summary> FLocalFileSettingフォームを表示し, 新規のデータを作成する </summary>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <param name="_HelpFolderPath"></param>
        ''' <returns>CDevice（データ）</returns>
        ''' <remarks></remarks>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String) As CDevice

            ' Builds a default device for a brand-new local file. Every setting is stored as a
            ' string, with Boolean.TrueString giving "True". All defaults are written into
            ' DeviceDataB02.
            Dim device As New CDevice
            Dim selectSipFaxType As FLocalFileSetting.SipFaxType

            ' LocalFileの初期設定をするフォームを表示
            With New FLocalFileSetting(_HelpFolderPath)
                ' ShowDialog blocks until the user closes the form. Only SelectSipFaxType is read
                ' from it, before Dispose. The dialog result is not examined, so every way of
                ' closing the form still produces a device.
                .ShowDialog()
                selectSipFaxType = .SelectSipFaxType
                .Dispose()
            End With

            ' The identity fields come straight from the management info, so a new file carries
            ' the host, MAC, system name and firmware version of the device it was created for.
            With device
                ' デバイスの設定
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion

                ' 仕向け地
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea

                ' SysObjectId
                .SysObjectId = _DeviceManagementInfo.SysObjectId

                ' ModelName
                .ModelName = _DeviceManagementInfo.ModelName

                ' 対応機能の設定
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' Every listed function and the HDD option are marked present unconditionally,
                    ' for any model.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.TrueString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With

                ' ユーザー認証数の設定
                With .DeviceDataB02.Authentication.AuthSetting.AuthMode
                    ' The login user limit of 800 sits below the MaxEntry of 1000 that is set just
                    ' after it.
                    .AssignedAuthUser = "800" ' ログインできるユーザー数, 最大値
                End With

                ' MaxEntryの設定
                With .DeviceDataB02.Authentication.AuthCapability
                    .MaxEntry = "1000" ' ユーザーの最大設定可能数
                End With

                ' アドレス帳の設定
                With .DeviceDataB02.Address.AbbrConfiguration
                    ' These three maxima match the loop bounds used below to pre-create entries:
                    ' 2000 abbreviations, 100 groups and 400 program keys. Changing a maximum
                    ' without changing its loop leaves the limit and the number of slots out of
                    ' step.
                    .MaxValue = "2000"
                End With
                With .DeviceDataB02.Address.GroupAbbrConfiguration
                    .MaxValue = "100"
                End With
                With .DeviceDataB02.Address.ProgramKeyConfiguration
                    .MaxValue = "400"
                End With
            End With

            ' Scan デフォルト情報設定
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault
                ' Both defaults point at number "1", which is the first of the ten content entries
                ' and the first of the ten subject entries created further down.
                .SendDetailMode.Email.ContentNo = "1"
                .SendDetailMode.Email.SubjectNo = "1"
            End With

            ' アドレス帳の設定
            With device.DeviceDataB02.Address

                '++ Address.Abbr ++'
                For index As Integer = 1 To 2000

                    ' Each slot is an empty placeholder flagged NonData and numbered with "D3"
                    ' padding. Index 7 gives "007" and 123 gives "123", while 2000 gives "2000"
                    ' because D3 only sets a minimum width. The collection receives the Copy, not
                    ' abbr_ itself.
                    Dim abbr_ As New Device.Address.CAbbr
                    abbr_.AbbrNo = index.ToString("D3")
                    abbr_.EditFlag = CEnumDefine.EEditFlag.NonData
                    .AbbrCollection.Add(abbr_.Copy)

                Next

                '++ Address.Group Abbr ++'

                For index As Integer = 1 To 100
                    ' Groups use the same placeholder pattern and are numbered "001" to "100".
                    Dim groupAbbr As New Device.Address.CGroupAbbr
                    groupAbbr.GroupAbbrNo = index.ToString("D3")
                    groupAbbr.EditFlag = CEnumDefine.EEditFlag.NonData
                    .GroupAbbrCollection.Add(groupAbbr.Copy)
                Next

                '++ Address.Program Key ++'
                For index As Integer = 1 To 400
                    ' Program keys use the same pattern and are numbered "001" to "400".
                    Dim programKey As New Device.Address.CProgramKey
                    programKey.KeyNo = index.ToString("D3")
                    programKey.EditFlag = CEnumDefine.EEditFlag.NonData
                    .ProgramKeyCollection.Add(programKey.Copy)
                Next

            End With

            ' 認証の設定
            With device.DeviceDataB02.Authentication
                ' Authentication starts as device-based, with account and password tracking.
                ' WriteToLocalFile checks IsAuthTypeServer on this mode when deciding whether to
                ' create user boxes automatically.
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"

                ' [*]server
                .AuthSetting.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = "1"
                ' Twenty empty Active Directory domain slots get Index "1" to "20". The default
                ' domain value "1" matches the Index of the first slot.
                For index As Integer = 1 To 20
                    Dim activeDirectoryDomainInfo As New CActiveDirectoryDomainInfo
                    activeDirectoryDomainInfo.Index = index.ToString()
                    .AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(activeDirectoryDomainInfo)
                Next

            End With

            '++ Common Sacn ++'
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

                ' Content
                For index As Integer = 1 To 10

                    ' Ten content entries get ContentNo "1" to "10". Unlike the address book
                    ' numbers, these are not padded: index 3 gives "3".
                    Dim contentSetting As New CContentSetting
                    contentSetting.ContentNo = index.ToString()
                    .ContentSettingList.Add(contentSetting)

                Next

                ' Subject
                For index As Integer = 1 To 10

                    ' Ten subject entries are numbered "1" to "10" in the same unpadded way.
                    Dim subject_ As New CSubjectSetting
                    subject_.SubjectNo = index.ToString()
                    .SubjectSettingList.Add(subject_)

                Next

                ' Prefix
                For index As Integer = 1 To 8

                    ' Eight prefix slots here and eight suffix slots below get Index "1" to "8".
                    Dim prefix As New CPrefixSetting
                    prefix.Index = index.ToString()
                    .PrefixSettingList.Add(prefix)

                Next

                ' Suffix
                For index As Integer = 1 To 8

                    Dim suffix As New CSuffixSetting
                    suffix.Index = index.ToString()
                    .SuffixSettingList.Add(suffix)

                Next

                .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"

            End With

            ' Permanent Setting/Fax（基本設定）
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
                ' These are the fax circuit defaults. The multi-line block below repeats only
                ' NumberOfReceive.
                With .CircuitParameter
                    .NumberOfReceive = "2"
                    .NumberOfReDial = "3"
                    .IntervalOfReDial = "3"
                    With .CircuitMonitorSound
                        .Volume = "16"
                    End With
                End With
                With .MultiLinesSetting.CircuitParameter
                    .NumberOfReceive = "2"
                End With
            End With

            ' Permanet Setting/Power
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
                .LowPower.Value = "15"
                .SleepMode.Value = "30"
            End With

            ' Network Setting/FTP Client
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
                ' 21 is the standard FTP control port. It is used both for direct connections and
                ' through the proxy.
                .Proxy.PortNo = "21"
                .PortNo = "21"
                .TimeOut = "60"
            End With

            ' Stnum 23.2 -Start-
            ' Network Setting/SNMP
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp
                ' 161 is the standard SNMP agent port.
                .UdpPortNo = "161"
            End With
            ' Stnum 23.2 -End-

            'Stnum23.3 Start
            ' Windowsネットワーク/使用プリンタ設定(SMBプリント設定の有効)
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                ' Besides the host and workgroup names, one SMB printer entry with Index "1" is
                ' added to the print function list.
                .Host = "KMHOST"
                .WorkGroup = "WORKGROUP"
                Dim SmbPrinter As New AdminSetting.Network.Parameter.CSmbPrinter
                With SmbPrinter
                    .Index = "1"
                    .Name = "KMCOM"
                End With
                .PrintFunction.SmbPrinterList.Add(SmbPrinter)
            End With
            'Stnum23.3 End

            ' Network Setting/AppleTalk/Zone
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk
                .Zone.Desired = "KMZone"
            End With

            ' Network Setting/Bonjour
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
                .BonjourName = "KMBon"
            End With

            ' Network Setting/E-Mail(Send)
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
                .ServerAddress = "0.0.0.0"
                ' These ports are the well-known SMTP numbers: 25 for plain connections and 465
                ' for SSL/TLS.
                .PortNo = "25"
                .SslTslPortNo = "465"
                .TimeOut = "60"
                .ServerLimit.LimitSize = "0"
                .Authentication.PopBeforeSmtpSetting = "5"
            End With

            ' Network Setting/E-Mail(Receive)
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
                .ServerAddress = "0.0.0.0"
                ' 110 and 995 are the standard ports for POP3 and for POP3 over SSL/TLS.
                .PortNo = "110"
                .SslTslPortNo = "995"
                .TimeOut = "30"
            End With

            ' Network Setting/TCP Socket
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
                .PortNo = "59158" ' or 985A
                .SslPortNo = "59159" ' or 985B
                .AsciiModePortNo = "59160" ' or 985C
            End With

            ' Network Setting/NTP
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
                ' 123 is the standard NTP port.
                .PortNo = "123"
            End With

            ' Permanent Setting/WeeklyTimer
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                ' Seven timer entries are added in list order starting with Sunday: index 0 gives
                ' "Sun" and index 6 gives "Sat".
                For index As Integer = 0 To 6

                    Dim weeklyTimerSetting As New CWeeklyTimerSetting
                    With weeklyTimerSetting
                        Select Case index
                            Case 0
                                .Week = "Sun"

                            Case 1
                                .Week = "Mon"

                            Case 2
                                .Week = "Tue"

                            Case 3
                                .Week = "Wed"

                            Case 4
                                .Week = "Thu"

                            Case 5
                                .Week = "Fri"

                            Case 6
                                .Week = "Sat"

                        End Select
                    End With

                    .WeeklyTimerSettingList.Add(weeklyTimerSetting)

                Next
            End With

            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting

                ' Network Setting/TCP/IP
                ' /Address
                With .TcpipGeneral.Address
                    ' Four auto-configuration methods are added with Index set to index+1, so DHCP
                    ' is "1", BOOTP "2", ARP/PING "3" and AUTOIP "4".
                    For index As Integer = 0 To 3

                        Dim autoConfig As New AdminSetting.Network.Parameter.CAutoConfig
                        With autoConfig
                            .Index = (index + 1).ToString
                            Select Case index
                                Case 0
                                    .Name = "DHCP"
                                Case 1
                                    .Name = "BOOTP"
                                Case 2
                                    .Name = "ARP/PING"
                                Case 3
                                    .Name = "AUTOIP"
                            End Select
                        End With

                        .AutoConfigList.Add(autoConfig)

                    Next
                End With

                ' /DNS
                With .TcpipGeneral.Dns

                    ' Three empty search domain slots are added. Unlike the DNS servers below,
                    ' they get no address.
                    For index As Integer = 0 To 2

                        Dim dnsSearchDomain As New AdminSetting.Network.Parameter.CDnsSearchDomain
                        .DnsSearchDomainList.Add(dnsSearchDomain)

                    Next

                    For index As Integer = 0 To 2

                        Dim dnsServer As New AdminSetting.Network.Parameter.CDnsServer
                        .DNSServerList.Add(dnsServer)
                        ' Setting the address through DNSServerList(index) relies on the list
                        ' being empty when the loop starts, so the item just added sits at
                        ' position index. The IP filtering, WINS and LDAP lists below use the same
                        ' add-then-index pattern.
                        .DNSServerList(index).IpAddress = "0.0.0.0"

                    Next
                End With

                ' Network Setting/RAW Port
                With .RawPort
                    ' Six raw print ports are added with Index "1" to "6": 9100 first, then 9112
                    ' to 9116.
                    For index As Integer = 0 To 5

                        Dim portSetting As New AdminSetting.Network.Parameter.CPortSetting
                        With portSetting
                            .Index = CStr(index + 1)
                            Select Case index
                                Case 0
                                    .PortNo = "9100"
                                Case 1
                                    .PortNo = "9112"
                                Case 2
                                    .PortNo = "9113"
                                Case 3
                                    .PortNo = "9114"
                                Case 4
                                    .PortNo = "9115"
                                Case 5
                                    .PortNo = "9116"
                            End Select
                        End With
                        .PortSettingList.Add(portSetting)

                    Next
                End With

                ' Network Setting/IP Filtering
                With .IPFiltering
                    For index As Integer = 0 To 4
                        Dim range As New AdminSetting.Network.Parameter.CFilteringAddressRange
                        range.Index = CStr(index + 1)
                        .Admission.AddressRangeList.Add(range)
                        .Admission.AddressRangeList(index).StartAddress = "0.0.0.0"
                        .Admission.AddressRangeList(index).EndAddress = "0.0.0.0"
                    Next
                    For index As Integer = 0 To 4
                        Dim range As New AdminSetting.Network.Parameter.CFilteringAddressRange
                        range.Index = CStr(index + 1)
                        .Rejection.AddressRangeList.Add(range)
                        .Rejection.AddressRangeList(index).StartAddress = "0.0.0.0"
                        .Rejection.AddressRangeList(index).EndAddress = "0.0.0.0"
                    Next
                End With

                ' Network Setting/Windows Network
                ' /WINS
                With .WindowsNetwork.Wins
                    ' Two WINS server slots are added, each with address 0.0.0.0.
                    For index As Integer = 0 To 1
                        Dim winsServer As New AdminSetting.Network.Parameter.CWinsServer
                        winsServer.Index = CStr(index + 1)
                        .WinsServerList.Add(winsServer)
                        .WinsServerList(index).IpAddress = "0.0.0.0"
                    Next
                End With

                ' Network Setting/LDAP
                With .Ldap
                    ' Five LDAP servers are added, each holding one authentication user with Index
                    ' "1". They use the standard LDAP ports, 389 for plain connections and 636 for
                    ' SSL.
                    For index As Integer = 0 To 4
                        Dim ldapServer As New AdminSetting.Network.Parameter.CLdapServer
                        Dim authenticationUser As New AdminSetting.Network.Parameter.CAuthenticationUser
                        With authenticationUser
                            .Index = "1"
                        End With
                        With ldapServer
                            .Index = CStr(index + 1)
                            .AuthenticationUserList.Add(authenticationUser)
                        End With
                        .ServerList.Add(ldapServer)
                        .ServerList(index).ServerAddress = "0.0.0.0"
                        .ServerList(index).PortNo = "389"
                        .ServerList(index).SslPortNo = "636"
                        .ServerList(index).MaxResult = "100"
                        .ServerList(index).TimeOut = "60"
                    Next
                End With

                ' Network Setting/NetWare
                With .NetWare
                    ' Each 0 To 0 loop runs exactly once, so this creates a single print server
                    ' slot and a single printer slot.
                    For index As Integer = 0 To 0
                        Dim pServer As New AdminSetting.Network.Parameter.CPServer
                        pServer.Index = CStr(index + 1)
                        .PServerList.Add(pServer)
                    Next
                    For index As Integer = 0 To 0
                        Dim nPrinter As New AdminSetting.Network.Parameter.CNPrinter
                        nPrinter.Index = CStr(index + 1)
                        .NPrinterList.Add(nPrinter)
                    Next
                End With

                ' Network Setting/IPP
                With .Ipp
                    ' Eight printer URI slots are added, followed by six IPP operation entries in
                    ' a fixed order.
                    For index As Integer = 0 To 7
                        Dim printerUri As New AdminSetting.Network.Parameter.CPrinterUri
                        printerUri.Index = CStr(index + 1)
                        .PrinterUriList.Add(printerUri)
                    Next
                    For index As Integer = 0 To 5
                        Dim operation As New AdminSetting.Network.Parameter.COperation
                        With operation
                            .Index = CStr(index + 1)
                            Select Case index
                                Case 0
                                    .Type = "PrintJob"
                                Case 1
                                    .Type = "ValidateJob"
                                Case 2
                                    .Type = "CancelJob"
                                Case 3
                                    .Type = "GetJobAttributes"
                                Case 4
                                    .Type = "GetJobs"
                                Case 5
                                    .Type = "GetPrinterAttributes"
                            End Select
                        End With
                        .OperationList.Add(operation)
                    Next
                End With

                ' Network Setting/SNMP
                With .Snmp
                    ' Community "1" is read-write and community "2" is read-only. The three SNMP
                    ' users that follow are read-write, read-only and discovery.
                    For index As Integer = 0 To 1
                        Dim community As New AdminSetting.Network.Parameter.CCommunity
                        With community
                            .Index = CStr(index + 1)
                            Select Case index
                                Case 0
                                    .AccessRight = "ReadWrite"
                                Case 1
                                    .AccessRight = "ReadOnly"
                            End Select
                        End With
                        .CommunityList.Add(community)
                    Next

                    For index As Integer = 0 To 2

                        Dim snmpUser As New AdminSetting.Network.Parameter.CSnmpUser
                        With snmpUser
                            .Index = CStr(index + 1)
                            Select Case index
                                Case 0
                                    .AccessType = "ReadWrite"
                                Case 1
                                    .AccessType = "ReadOnly"
                                Case 2
                                    .AccessType = "Discovery"
                            End Select
                        End With
                        .UserList.Add(snmpUser)

                    Next
                End With
            End With

            With device.DeviceDataB02.DeviceAdminSetting
                ' The dialog choice sets the network fax type. SipFax also sets
                ' IsSupportSipAdapter to True and NoSetting sets it to False, while IPAddressFax
                ' leaves it as the new device had it. A value outside these three changes neither
                ' field.
                Select Case selectSipFaxType
                    Case FLocalFileSetting.SipFaxType.SipFax
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                    Case FLocalFileSetting.SipFaxType.IPAddressFax
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
                    Case FLocalFileSetting.SipFaxType.NoSetting
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
                End Select
                ' Internet fax support is switched on whatever the dialog returned.
                .DeviceDetailInfo.SupportFunction.IsSupportIfax = True
            End With
            Return device

        End Function

        ''' <summary>
        ''' Returns the next free user box ID as one more than the largest numeric BoxID in the
        ''' list. IDs "3" and "7" give "8", and an empty list gives "1". Gaps are not reused: IDs
        ''' "1" and "5" give "6". Each BoxID is parsed with Convert.ToInt32, which turns Nothing
        ''' into 0 and throws on text that is not an integer.
        ''' </summary>
        Private Shared Function getEmptyBoxId(ByVal list As CUserBoxList) As String
            Dim maxBoxId As Integer = 0
            For index As Integer = 0 To list.Count - 1
                If Convert.ToInt32(list(index).BoxID) > maxBoxId Then
                    maxBoxId = Convert.ToInt32(list(index).BoxID)
                End If
            Next
            ' Callers add each new box to the list before calling again, so back-to-back calls
            ' return increasing IDs.
            maxBoxId = maxBoxId + 1
            Return maxBoxId.ToString()
        End Function

        ''' <summary>
        ''' MFPから読み込んだDeviceDataをLocalFileに書き込む
        ''' </summary>
        ''' <param name="_Device">データ</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <param name="_DataFolderPath">データフォルダのパス</param>
        ''' <param name="cryptoKey">暗号鍵</param>
        ''' <param name="_UserBoxAutoCreate">Trueならユーザーボックスの自動作成を行う. Falseならユーザーボックスの自動作成を行わない.</param>
        ''' <returns>true:成功,false:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, _
                                                ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                                ByVal _DataFolderPath As String, _
                                                ByVal cryptoKey As String, _
                                                ByVal _UserBoxAutoCreate As Boolean _
                                               ) As Boolean

            ' dev refers to the same object as _Device, so every edit made below through _Device
            ' is what gets saved at the end. dev also keeps the object reachable after _Device is
            ' set to Nothing. The caller's CDevice is modified in place.
            Dim dev As CDevice = _Device

            '同一サーバ上でSMBのユーザー編集を実施していないサーバ上でSMB共有情報を編集すると
            'エラーなとなるため編集直前に現在のSMBの値で上書き
            Call CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

            '== アドレス帳 ==
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                ' First pass over the address book. A created or updated entry that sends to a box
                ' but has no BoxID gets a new public box named after its box mode name. This pass
                ' must run before the second pass resets the flags to NoEditData, or these entries
                ' would no longer be picked up.
                Dim abbr = _Device.DeviceData.Address.AbbrCollection.Item(i)
                Select Case abbr.EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData

                        ' Only a SendMode of exactly "Box" qualifies. A BoxID of Nothing and a
                        ' BoxID of "" both count as missing.
                        If abbr.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing _
                                    OrElse abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Dim boxInfo As New CBoxInfo
                                boxInfo.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                                boxInfo.CreateInf.UserName = "Public"
                                ' Example: with user boxes "2" and "9" present, this entry gets
                                ' "10". The box is added to the list at once, so the next entry
                                ' that needs a box gets "11".
                                boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                boxInfo.ComInf.BoxAttribute.Attribute = "Public"
                                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                                _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                            End If
                        End If

                End Select
                _Device.DeviceData.Address.AbbrCollection.Item(i) = abbr
            Next
            '== アドレス帳  Program Key ==
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                ' Program keys get the same box treatment as abbreviations. They share one ID
                ' sequence with them, because both add to the same UserBoxList.
                Dim pk = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)
                Select Case pk.EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData

                        If pk.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            If pk.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing _
                                    OrElse pk.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Dim boxInfo As New CBoxInfo
                                boxInfo.ComInf.BoxName = pk.SendConfiguration.AddressInfo.BoxMode.Name
                                boxInfo.CreateInf.UserName = "Public"
                                boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                boxInfo.ComInf.BoxAttribute.Attribute = "Public"
                                pk.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                                _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                            End If
                        End If

                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = pk
            Next
            '== アドレス帳 ==
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                ' Second pass. Pending creates and updates are flagged NoEditData and have their
                ' SMB data refreshed. A deleted entry is replaced by an empty NonData placeholder
                ' that keeps the same AbbrNo, so the number of slots stays constant.
                Dim abbr = _Device.DeviceData.Address.AbbrCollection.Item(i)
                Select Case abbr.EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData
                        'データの存在の確認
                        abbr.EditFlag = CEnumDefine.EEditFlag.NoEditData
                        Call CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)
                    Case CEnumDefine.EEditFlag.DeleteData
                        Dim newAbbr As New Device.Address.CAbbr
                        newAbbr.AbbrNo = abbr.AbbrNo
                        newAbbr.EditFlag = CEnumDefine.EEditFlag.NonData
                        abbr = newAbbr
                End Select
                ' This write-back is what makes deletions take effect, because after a deletion
                ' abbr points to the new placeholder rather than to the object in the collection.
                _Device.DeviceData.Address.AbbrCollection.Item(i) = abbr
            Next
            '== アドレス帳  Group ==
            For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                ' Groups follow the same rules as abbreviations but have no SMB data to refresh.
                Dim group = _Device.DeviceData.Address.GroupAbbrCollection.Item(i)
                Select Case group.EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData
                        '登録
                        group.EditFlag = CEnumDefine.EEditFlag.NoEditData
                    Case CEnumDefine.EEditFlag.DeleteData
                        Dim newGroup As New Device.Address.CGroupAbbr
                        newGroup.GroupAbbrNo = group.GroupAbbrNo
                        newGroup.EditFlag = CEnumDefine.EEditFlag.NonData
                        group = newGroup
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection.Item(i) = group
            Next
            ' アドレス帳  Program Key 
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                ' Program keys follow the rules of the abbreviation pass, and a deleted slot keeps
                ' its KeyNo.
                Dim pk = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)
                Select Case pk.EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData
                        'データの存在の確認
                        pk.EditFlag = CEnumDefine.EEditFlag.NoEditData
                        Call CAddressSetting.UpdateSmbData(pk.SendConfiguration.AddressInfo)
                    Case CEnumDefine.EEditFlag.DeleteData
                        Dim newPk As New Device.Address.CProgramKey
                        newPk.KeyNo = pk.KeyNo
                        newPk.EditFlag = CEnumDefine.EEditFlag.NonData
                        pk = newPk
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = pk
            Next
            '== スキャン共通設定 ==
            With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                ' The scan lists are settled in place: creates and updates become NoEditData, and
                ' deletions are cleared and marked NonData. No entry is removed, so the list
                ' lengths never change.
                For i As Integer = 0 To .SubjectSettingList.Count - 1
                    Select Case .SubjectSettingList.Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData
                            .SubjectSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NoEditData
                        Case CEnumDefine.EEditFlag.DeleteData
                            ' Only the subject setting also sets Entry to False before ClearData.
                            ' The content, prefix and suffix settings just clear and are flagged
                            ' NonData.
                            .SubjectSettingList.Item(i).Entry = Boolean.FalseString
                            .SubjectSettingList.Item(i).ClearData()
                            .SubjectSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NonData
                    End Select
                Next
                For i As Integer = 0 To .ContentSettingList.Count - 1
                    Select Case .ContentSettingList.Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData
                            .ContentSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NoEditData
                        Case CEnumDefine.EEditFlag.DeleteData
                            .ContentSettingList.Item(i).ClearData()
                            .ContentSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NonData
                    End Select
                Next
                For i As Integer = 0 To .PrefixSettingList.Count - 1
                    Select Case .PrefixSettingList.Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData
                            .PrefixSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NoEditData
                        Case CEnumDefine.EEditFlag.DeleteData
                            .PrefixSettingList.Item(i).ClearData()
                            .PrefixSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NonData
                    End Select
                Next
                For i As Integer = 0 To .SuffixSettingList.Count - 1
                    Select Case .SuffixSettingList.Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData
                            .SuffixSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NoEditData
                        Case CEnumDefine.EEditFlag.DeleteData
                            .SuffixSettingList.Item(i).ClearData()
                            .SuffixSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.NonData
                    End Select
                Next
            End With

            '== 認証 ==
            'Server設定
            Call Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)

            ' Auth Setting
            _Device.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.NoEditData

            ' 削除されるユーザーは直ぐに削除する.
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                ' The loop runs backwards so that RemoveAt(i) only shifts entries that were
                ' already visited. Unlike address book slots, deleted users are removed outright
                ' rather than replaced by placeholders.
                Dim user As CUserInfo
                user = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    Case CEnumDefine.EEditFlag.DeleteData
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                End Select
            Next

            ' 新規、更新は AuthNo を再設定する.
            For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' Every remaining user is renumbered from 1 in list order, whatever its flag, and
                ' the counter gets the same number. With three users and the second one deleted,
                ' the two that remain get AuthNo "1" and "2".
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = CStr(i + 1)
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = CStr(i + 1)
            Next


            '== ユーザーBOX自動作成 ===
            If _UserBoxAutoCreate AndAlso _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
                ' Runs only when automatic creation is requested and the auth type is not
                ' server-based. It must come after the renumbering, because each box is named with
                ' the user's new AuthNo. It must also come before the flag reset below, because it
                ' picks the users still flagged CreateData. Each such user gets a private box
                ' owned by their UserName, with the next free ID.
                For index As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    Dim user As CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(index)
                    Select Case user.EditFlag
                        Case CEnumDefine.EEditFlag.CreateData
                            Dim boxInfo As New CBoxInfo
                            boxInfo.ComInf.BoxName = user.AuthUserSetting.AuthNo
                            boxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            boxInfo.CreateInf.UserName = user.AuthUserSetting.UserName
                            boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(boxInfo)
                    End Select
                Next
            End If

            '== ユーザー ==
            For index As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim user As CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(index)
                Select Case user.EditFlag
                    ' NoEditData is listed too, so users already in that state keep it. Deleted
                    ' users are gone by this point. Any other flag is left as it is.
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData, CEnumDefine.EEditFlag.NoEditData
                        user.EditFlag = CEnumDefine.EEditFlag.NoEditData
                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(index) = user
            Next
            ' Tracks follow the same pattern as users. Deleted tracks are removed going backwards,
            ' the remaining ones are flagged NoEditData, and TrackID is then renumbered from 1.
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim track As CTrackInfo
                track = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case CEnumDefine.EEditFlag.DeleteData
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                End Select
            Next
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim track As CTrackInfo
                track = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData, CEnumDefine.EEditFlag.NoEditData
                        track.EditFlag = CEnumDefine.EEditFlag.NoEditData
                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(i) = track
            Next

            ' 新規、更新は TrackID を再設定する.
            For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                ' Example: if tracks A, B and C were present and B was deleted, A and C get
                ' TrackID "1" and "2", in both TrackSetting and TrackCounter.
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = CStr(i + 1)
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = CStr(i + 1)
            Next

            '== 対応機能 ==
            ' B02 -> B01 コピー
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()
            ' DeviceDataB01 (on the line above) and DeviceDataB02 are both overwritten from the
            ' settled DeviceData, each through its own Copy call. The file therefore holds the
            ' edited data in both slots, and whatever B02 held before is replaced.
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()

            '== ファイル書き込み == 

            ' 書き込み 
            Dim container As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), dev)
            ' The file name is the folder plus LocalFileName joined by plain concatenation, the
            ' same path LoadLocalFile reads, so _DataFolderPath needs a trailing separator.
            Dim fileName As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            Dim ret As Boolean = CBackupDataFactory.SaveWithCryptoTo(container, fileName, cryptoKey)
            container = Nothing
            ' ret is kept before the cleanup. The local references are cleared and every
            ' generation from 0 to GC.MaxGeneration is collected, so the container can be released
            ' before returning. The caller still holds its own reference to the device.
            _Device = Nothing
            Dim i1 As Integer
            For i1 = 0 To System.GC.MaxGeneration
                System.GC.Collect(i1)
            Next

            Return ret

        End Function

        ''' <summary>
        ''' 機器からcslファイルに書き出します。
        ''' 管理情報にはファイルコンボから選択されたバージョンの情報のみを書き込みます。
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_FileName"></param>
        ''' <param name="cryptoKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ExportToFile(ByVal _Device As CDevice, _
                                            ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                            ByVal _FileName As String, _
                                            ByVal cryptoKey As String _
                                           ) As Boolean

            ' Stamps the object returned by Copy with the identity from _DeviceManagementInfo.
            ' DeviceData and DeviceDataB01 are then cleared on that object, so only DeviceDataB02
            ' goes into the file.
            Dim dev As CDevice = _Device.Copy()
            dev.SysObjectId = _DeviceManagementInfo.SysObjectId
            dev.SysName = _DeviceManagementInfo.SysName
            dev.HostAddress = _DeviceManagementInfo.HostAddress
            dev.MacAddress = _DeviceManagementInfo.MacAddress
            dev.ModelName = _DeviceManagementInfo.ModelName
            dev.FWVersion = _DeviceManagementInfo.FWVersion

            dev.DeviceData = Nothing ' OFF
            dev.DeviceDataB01 = Nothing ' OFF

            ' upgrade 2.0
            Dim container As CCommonBackupContainer = BackupV23.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), dev)
            ' The result is the factory's success flag for writing _FileName with the given key.
            Return BackupV23.CBackupDataFactory.SaveWithCryptoTo(container, _FileName, cryptoKey)

        End Function

        ''' <summary>
        ''' cslファイルの読み込み
        ''' </summary>
        ''' <param name="_FileName"></param>
        ''' <param name="cryptoKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, _
                                               ByVal cryptoKey As String _
                                              ) As CDevice
            ' Any exception while loading or reading the first entry is caught and leads to the
            ' Return Nothing after the block. The caller therefore gets Nothing whether the
            ' factory returns Nothing or throws.
            Try
                ' 読み込み
                Dim container As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

                If container Is Nothing Then
                    ' 読み込み失敗時.
                    Return Nothing
                End If

                If container.MfpDataList Is Nothing Then
                    ' データが無い場合
                    Return Nothing
                End If

                If (container.MfpDataList.Count = 0) Then
                    Return Nothing
                End If

                ' As in LoadLocalFile, the first entry's Device is returned directly rather than
                ' as a Copy.
                Return container.MfpDataList(0).IntegratedMfpData().Device

            Catch ex As Exception
                ' 後処理
            Finally
                ' 後処理
            End Try

            ' This line is reached only after an exception has been caught, because every path
            ' inside the Try returns.
            Return Nothing

        End Function

        ''' <summary>
        ''' cacheフォルダに書き込む。
        ''' </summary>
        ''' <param name="deviceManagementInfo"></param>
        ''' <param name="device"></param>
        ''' <param name="cacheFileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As CDeviceManagementInfo, _
                                                ByVal device As CDevice, _
                                                ByVal cacheFileName As String, _
                                                ByVal cryptoKey As String _
                                               ) As Boolean
            ' Writes a cache file while keeping device's DeviceData and DeviceDataB01 as they were
            ' on entry. Both are saved as copies first and put back afterwards, even when no
            ' container could be built.
            Dim ret As Boolean

            ' 待避
            Dim deviceDatac = device.DeviceData.Copy()
            Dim deviceDataB01c = device.DeviceDataB01.Copy()

            Dim bdmic As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' The management info is first turned into the older backup type. ConvertItem then
            ' converts it to the V23 type, with bdmi passed in as Nothing.
            bdmic = deviceManagementInfo.ToBackupDeviceManagementInfo()

            ' コレースト保存処理で作成するBackupのコンテナ（マルチ）
            Dim container As CCommonBackupContainer
            Dim bdmi As BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing
            ' This uses CreateCacheContainer rather than CreateBackupContainer, and it is given
            ' the device itself, not a copy.
            container = CBackupDataFactory.CreateCacheContainer(DataConvertV23.UnityToUnity.V20toV23.DeviceManagement.CDeviceManagementInfo.ConvertItem(bdmic, bdmi), device)
            '最初に作成する段階では旧情報のキープは行わない

            ' コレージャへの書き込み
            If container Is Nothing Then
                ' A Nothing container counts as failure, and the restore below still runs.
                ret = False
            Else
                ret = BackupV23.CBackupDataFactory.SaveWithCryptoTo(container, cacheFileName, cryptoKey)
            End If

            ' 復帰
            device.DeviceData = deviceDatac.Copy()
            ' The saved copies are put back through a further Copy call rather than assigned
            ' directly.
            device.DeviceDataB01 = deviceDataB01c.Copy()

            Return ret
        End Function

    End Class

End Namespace
