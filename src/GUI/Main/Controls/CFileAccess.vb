' Imports address book entries, track records and user records into an in-memory device object,
' from either a file or an LDAP directory, and exports the same three lists as tab-separated text
' files. File imports run in two stages. The older file library runs through the parent form, and
' its request and result are wrapped into the newer library's objects. For some statuses the newer
' controller then runs before the final status is mapped to a message key. LDAP imports fill one
' controller's Request, call Execute and read its Result. Each load method merges rows into the
' collections of the CDevice it is given and returns either an empty string or a resource message
' key name.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.LDAPImportLib
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace GUI.Main.Controls

''' <summary>
''' Holds the parent view and the parameter info given at construction. The instance load methods
''' read both, while the three Save methods are Shared and take their parameter info as an argument.
''' </summary>
Public Class CFileAccess

    '----------------------------------------
    '   Private Field
    '----------------------------------------
    ' Member ExParent Form
    Private myParentForm As FDeviceView
    ' ApplicationInfo
    Private myParameterInfo As CParameterInfo
    ' LDAPレジストリの格納先のHKEY
    Private Const LDAP_REGISTRY_HKEY_PLACE As LDAPImportLib.Constant.Fixed.ERegistryHKEYPlace = LDAPImportLib.Constant.Fixed.ERegistryHKEYPlace.HKEY_LOCAL_MACHINE
    ' LDAPレジストリのパス
    Private Const LDAP_REGISTRY_PATH As String = "\SOFTWARE\SYVOZA JALNEVO\PSDAV4\CORE"

    '----------------------------------------
    '   Public Method New
    '----------------------------------------
    Public Sub New(ByVal _ParentForm As FDeviceView, ByVal _ParameterInfo As CParameterInfo)
        ' Both references are kept as given. setCommonSetting copies the form and the message box
        ' title into each library request, and the form also owns the fax option dialogs and runs
        ' the older file import.
        myParentForm = _ParentForm
        myParameterInfo = _ParameterInfo
    End Sub

    '----------------------------------------
    '   Private Method
    '----------------------------------------
    ''' --------------------------------------------------
    ''' <summary>
    '''     ファイルライブラリの共通設定オブジェクトにデータを設定します。（FileImport用）
    ''' </summary>
    ''' <param name="objCommonSetting">ファイルライブラリの共通設定オブジェクト</param>
    ''' <param name="blnZenkaku">日本国内モデルかどうか</param>
    ''' <remarks></remarks>
    ''' <history>
    '''     Created 2010/02/19
    ''' </history>
    ''' --------------------------------------------------
    Private Sub setCommonSetting(ByVal objCommonSetting As FileImportLib.Data.Info.Parameter.CCommonSetting, ByVal blnZenkaku As Boolean)
        ' Copies the shared UI settings into an older file library request. IsJapan comes from the
        ' caller, which compares the device's MarketArea string with "Japan". The help path is the
        ' help folder followed by a fixed file name.
        With objCommonSetting
            .ParentForm = myParentForm
            .MessageBoxTitle = myParameterInfo.MessageBoxTitle
            .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
            .IsJapan = blnZenkaku
        End With
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     ファイルライブラリの共通設定オブジェクトにデータを設定します。（V23用）
    ''' </summary>
    ''' <param name="objCommonSetting">ファイルライブラリの共通設定オブジェクト</param>
    ''' <param name="blnZenkaku">日本国内モデルかどうか</param>
    ''' <remarks></remarks>
    ''' <history>
    '''     Created 2012/02/03 
    ''' </history>
    ''' --------------------------------------------------
    Private Sub setCommonSetting(ByVal objCommonSetting As FileImportLibV23.Data.Info.Parameter.CCommonSetting, ByVal blnZenkaku As Boolean)
        ' Mirror of the file library overload for the V23 request type. VB picks the overload from
        ' the argument's declared type, so the fields set here must stay in step with the other
        ' two overloads.
        With objCommonSetting
            .ParentForm = myParentForm
            .MessageBoxTitle = myParameterInfo.MessageBoxTitle
            .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
            .IsJapan = blnZenkaku
        End With
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     Ldapライブラリの共通設定オブジェクトにデータを設定します。（LDAPImport用）
    ''' </summary>
    ''' <param name="objCommonSetting">Ldapライブラリの共通設定オブジェクト</param>
    ''' <param name="blnZenkaku">日本国内モデルかどうか</param>
    ''' <remarks></remarks>
    ''' <history>
    '''     Created 2010/02/19
    ''' </history>
    ''' --------------------------------------------------
    Private Sub setCommonSetting(ByVal objCommonSetting As LDAPImportLib.Data.Info.Parameter.CCommonSetting, ByVal blnZenkaku As Boolean)
        ' Besides the UI settings, the LDAP request also gets where its registry settings live:
        ' the HKEY constant and the path constant.
        With objCommonSetting
            .ParentForm = myParentForm
            .MessageBoxTitle = myParameterInfo.MessageBoxTitle
            .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
            .RegistryHKEYPlace = LDAP_REGISTRY_HKEY_PLACE
            ' Right with Len minus 1 drops the first character, so the constant's leading
            ' backslash is removed and the path is passed relative to the hive; "\SOFTWARE\..."
            ' becomes "SOFTWARE\...".
            .RegistryPath = Right(LDAP_REGISTRY_PATH, Len(LDAP_REGISTRY_PATH) - 1)
            .IsJapan = blnZenkaku
        End With
    End Sub

    ''' <summary>
    ''' Imports address book entries from a file into objDeviceInfo. intListStartRowCount and
    ''' intListSelectRowCount bound the list the library offers, and intSelectRow is the merge start
    ''' position used when the result reports a selected start row. Returns an empty string when
    ''' entries were added or when no status case applies, and otherwise a message resource key such
    ''' as "Message_FailedFileFormat".
    ''' </summary>
    Public Function LoadAbbrFromFile(ByVal intListStartRowCount As Integer, _
                                     ByVal intListSelectRowCount As Integer, _
                                     ByRef objDeviceInfo As CDevice, _
                                     ByVal intSelectRow As Integer) As String

        '' データ取得件数保持用
        Dim intDataCount As Integer
        ' Holds the number of entries AddressAbbr reports as added. A value of zero or less turns
        ' into Message_FailedDataLoad.
        Dim lngAdd As Long

        ' The older library request is filled and executed first; the V23 request and result below
        ' are then built from it.
        Dim objLibraryInterfaceSet As New FileImportLib.Data.CRequest
        Dim objResult As FileImportLib.Data.CResult

        ' The V23 request only gets SIP fax and IP address fax options set directly. Its other
        ' data comes later from SetV2DataObject.
        Dim objLibraryInterfaceSetV23 As New FileImportLibV23.Data.CRequest
        Dim objResultV23 As New FileImportLibV23.Data.CResult
        ' Used only when the older library returns RETURN_WITHOUT_WINDOW and a version key is
        ' present.
        Dim objFileImportControllerV23 As New FileImportLibV23.CFileImportController

        ' Stays empty on success. Each failure or cancel branch stores a resource key here, not
        ' message text.
        Dim strErrMsg As String = ""


        '------------------------------------------
        '   共通設定
        '------------------------------------------
        With objLibraryInterfaceSet

            ' -----　CommonSetting　-----
            setCommonSetting(.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

            ' -----　ImportLimitSetting　-----
            With .ImportLimitSetting
                ' WITH_LIMIT_LIST makes the import work against a list window, with a starting row
                ' and a row count taken from the caller.
                .Limit = FileImportLib.Constant.Fixed.ELimit.WITH_LIMIT_LIST
                .ListStartRowCount = intListStartRowCount
                .ListSelectRowCount = intListSelectRowCount
            End With

            ' -----　ImportItem　-----
            .ImportItem = FileImportLib.Constant.Fixed.EImportItem.ADDRESS

            ' -----　SendModeOptions　-----
            With .AbbrRequestItems.SendModeOptions
                ' Each flag comes from the parameter info's capability check for this device, so
                ' the request only sets send modes that check reports. Fax, Ftp and Smb take an
                ' extra empty-string argument.
                .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)
                .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, "")
                .Ftp = myParameterInfo.IsSupportFtp(objDeviceInfo, "")
                .Smb = myParameterInfo.IsSupportSmb(objDeviceInfo, "")
            End With
            ' Set explicitly to False for both the file and the LDAP address imports.
            .AbbrRequestItems.AutoChange = False

            '-------V2.3追加-------------------------------------
            .VersionKey = objDeviceInfo.Key
            '----------------------------------------------------
        End With

        ' -----　SendModeOptions　-----
        With objLibraryInterfaceSetV23.AbbrRequestItems.SendModeOptions

            ' These two options exist only on the V23 request and are set before SetV2DataObject
            ' copies in the rest of the request.
            .SipFax = myParameterInfo.IsSupportSipFax(objDeviceInfo)
            .IPAddressFax = myParameterInfo.IsSupportIPAddressFax(objDeviceInfo)
        End With

        ' Runs the older file import through the parent form. Its Status decides whether the V23
        ' controller runs at all.
        objResult = Me.myParentForm.FileImportExecute(objLibraryInterfaceSet)


        ' FileImportLibV23に渡すデータを設定する
        objLibraryInterfaceSetV23.SetV2DataObject(objLibraryInterfaceSet)
        ' Wrapping the older result lets both passes below switch on the V23 status enumeration.
        objResultV23.SetV2DataObject(objResult)

        ' First pass. RETURN_WITHOUT_WINDOW hands the data to the V23 controller, and
        ' RETURN_WITH_WINDOW converts the older device data directly. Any other status passes
        ' unchanged to the message mapping below.
        Select Case objResultV23.Status

            ' The device data sent to the V23 controller is picked by key. The caller's device is
            ' used if the result holds it; otherwise the device under the result's own DataObject
            ' key is used, converted from the older type. If neither key is present, DeviceDataB02
            ' stays as SetV2DataObject left it.
            Case FileImportLibV23.Constant.Fixed.EStatus.RETURN_WITHOUT_WINDOW
                '-------端末情報　振り分け----------
                If objResult.ContainsDevice(objDeviceInfo.Key) Then
                    ' The result is expected to hold a V23 CDevice under the caller's key, and
                    ' DirectCast throws if the stored object is another type. The value returned
                    ' by Copy is what gets assigned.
                    objLibraryInterfaceSetV23.ImportData.Device.DeviceDataB02 _
                               = DirectCast(objResult.GetDevice(objDeviceInfo.Key), DataObjectV23.CDevice).DeviceDataB02.Copy
                Else
                    ' Fallback for data keyed by the result's DataObject. That device is an
                    ' older-format CDevice, so its DeviceDataB02 goes through
                    ' CConvertDevice.DataDataToV23 first.
                    If objResult.ContainsDevice(objResult.DataObject.Key) Then
                        objLibraryInterfaceSetV23.ImportData.Device.DeviceDataB02 _
                                   = CConvertDevice.DataDataToV23(DirectCast(objResult.GetDevice(objResult.DataObject.Key), DataObject.CDevice).DeviceDataB02).Copy()
                    End If
                End If


                '変換元の側にデータが無いとき（VersionKey = Nothing)はデータが無いものと考える
                If objLibraryInterfaceSet.VersionKey Is Nothing OrElse "".Equals(objLibraryInterfaceSet.VersionKey) Then
                    ' A missing version key jumps straight to FAILED_FILE_FORMAT, which the second
                    ' Select turns into Message_FailedFileFormat without running the V23
                    ' controller.
                    objResultV23.Status = FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_FORMAT
                Else
                    ' The controller's result replaces the wrapped one entirely. Status,
                    ' FileClass, LimitListSelect and DataObjectV23 read below all come from this
                    ' V23 run.
                    objResultV23 = objFileImportControllerV23.Execute(objLibraryInterfaceSetV23)
                End If

            ' No V23 import runs here. Status stays RETURN_WITH_WINDOW, which matches no case in
            ' the second Select, so the method returns an empty string without merging any
            ' entries.
            Case FileImportLibV23.Constant.Fixed.EStatus.RETURN_WITH_WINDOW
                'インポート処理なし。
                'V2.0で作ったデータをV2.3に変換後にViewにセット
                objResultV23.DataObjectV23.DeviceData = CConvertDevice.DataDataToV23(objResult.DataObject.DeviceData).Copy

        End Select

        ' Second pass maps the final status to the return value. Only SUCCESS changes the device's
        ' collections.
        Select Case objResultV23.Status

            ' 正常終了の場合
            Case FileImportLibV23.Constant.Fixed.EStatus.SUCCESS

                '読み込むファイルの種類がリストの場合
                Select Case objResultV23.LimitListSelect
                    '行を選択されたとき
                    Case FileImportLibV23.Constant.Fixed.ELimitListSelect.SELECT_START_ROW_OFF
                        ' SELECT_START_ROW_OFF merges from position 0. SELECT_START_ROW_ON uses
                        ' the caller's intSelectRow, for example 5 when row 5 was picked. Any
                        ' other value leaves intDataCount at its default of 0.
                        intDataCount = 0
                    Case FileImportLibV23.Constant.Fixed.ELimitListSelect.SELECT_START_ROW_ON
                        intDataCount = intSelectRow
                End Select

                ' 宛先アドレス帳情報をビュー用にする
                If Not objDeviceInfo.WhatIsMyMarketArea = DataObjectV23.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                    ' Entries for non-Japan devices are converted by ConvertItemData before
                    ' merging. Japan devices skip this step; here the area is tested by enum, not
                    ' by the MarketArea string.
                    Utility.CAbbr.ConvertItemData(objResultV23.DataObjectV23.DeviceData.Address.AbbrCollection)
                End If

                ' FaxのOptionSettingのダイアログを出す必要がある場合
                Dim dlgFaxOptionSetting As FFaxOptionSetting
                Dim enumTargetModel As DataObjectV23.Device.Common.CEnumDefine.TargetModelType
                Dim enumSendMode As DataObjectV23.Device.Common.CEnumDefine.SendModeType

                ' Sipfax搭載機で読み込まれたファイルがバイナリファイルでない場合
                If Not objResultV23.FileClass = FileImportLibV23.Constant.Fixed.EFileClass.BIN _
                    AndAlso (objDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True) _
                    AndAlso objResultV23.DataObjectV23.DeviceData.Address.AbbrCollection.Count > 0 _
                    AndAlso objResultV23.DataObjectV23.DeviceData.Address.AbbrCollection(0).WhatIsMySendMode = DataObjectV23.Device.Common.CEnumDefine.SendModeType.Fax Then

                    ' The dialog appears only when all four conditions hold: the file is not
                    ' binary, the device's network fax type is SIP fax, at least one entry was
                    ' imported, and the first entry's send mode is Fax. Later entries are not
                    ' inspected.
                    dlgFaxOptionSetting = New FFaxOptionSetting(myParameterInfo)
                    ' The parent form owns the modal dialog, and only OK applies the user's
                    ' choice.
                    If dlgFaxOptionSetting.ShowDialog(myParentForm) = DialogResult.OK Then
                        enumSendMode = dlgFaxOptionSetting.SendMode
                        ' SendMode and DeviceType are read only after OK, and are used together by
                        ' the conversion below.
                        enumTargetModel = dlgFaxOptionSetting.DeviceType
                        ' Only a SIP fax choice converts the send modes; a Fax choice keeps the
                        ' imported modes as they are.
                        If enumSendMode = DataObjectV23.Device.Common.CEnumDefine.SendModeType.SipFax Then
                            Utility.CAbbr.ConvertSendMode(objResultV23.DataObjectV23.DeviceData.Address.AbbrCollection, enumSendMode, enumTargetModel)
                        End If
                    Else
                        ' Cancelling the dialog is reported as a cancelled load, not as a failure.
                        strErrMsg = "Message_CancelDataLoad"
                        ' Exit Select leaves the outer status Select, so AddressAbbr and
                        ' ImportDataValidator are skipped and the device's address collection is
                        ' left as it was.
                        Exit Select

                    End If

                End If

                ' インポート処理を実行
                lngAdd = Utility.CAbbr.AddressAbbr(objResultV23.DataObjectV23.DeviceData.Address.AbbrCollection, objDeviceInfo.DeviceData.Address.AbbrCollection, intDataCount)

                ' インポートしたデータのバリデータチェック
                Utility.CAbbr.ImportDataValidator(objDeviceInfo.DeviceData.Address.AbbrCollection, "")

                ' 検索件数がゼロの場合
                If lngAdd > 0 Then
                    ' Success needs at least one added entry. The validator above has already run
                    ' over the whole device collection either way.
                    strErrMsg = ""
                Else
                    ' Zero added entries are reported with the same key as a FAILED status.
                    strErrMsg = "Message_FailedDataLoad"
                End If

                ' キャンセルが押下された場合
            Case FileImportLibV23.Constant.Fixed.EStatus.CANCEL
                strErrMsg = "Message_CancelDataLoad"

                ' エラーが発生した場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED
                ' FAILED and a SUCCESS that added nothing share Message_FailedDataLoad, so the
                ' return value does not tell them apart.
                strErrMsg = "Message_FailedDataLoad"

                ' ファイルが空の場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_EMPTY
                strErrMsg = "Message_FailedFileEmpty"

                ' 選択したファイルにデータが含まれていない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_DATA_NOTHING
                strErrMsg = "Message_FailedFileDataNothing"

                ' ファイルの形式が間違っている場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_FORMAT
                ' Also reached when the version key check in the first pass forced this status.
                strErrMsg = "Message_FailedFileFormat"

                ' 選択したファイルが見つからない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_SELECT
                strErrMsg = "Message_FailedFileSelect"

                ' 読み込み中のファイルが選択された場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_USING
                strErrMsg = "Message_FailedFileUsing"

                ' バイナリファイルアンロックキーが一致しない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_UNMATCHPASSWORD
                strErrMsg = "Message_FailedFileUnmatchPassword"
        End Select

        ' Any status without a case, such as RETURN_WITH_WINDOW, returns the initial empty string.
        Return strErrMsg

    End Function


    ''' <summary>
    ''' Imports track records from a file into objDeviceInfo's track collection. It uses the same
    ''' two-stage file library flow as the address import, but with a row cap instead of a list
    ''' window. Returns an empty string when tracks were merged or when no status case applies, and
    ''' a message resource key otherwise.
    ''' </summary>
    Public Function LoadTrackFromFile(ByRef objDeviceInfo As CDevice) As String

        ' Count of tracks AuthTrack reports as merged. Zero or less yields Message_FailedDataLoad.
        Dim lngDataCount As Integer
        Dim objLibraryInterfaceSet As New FileImportLib.Data.CRequest
        Dim objResult As FileImportLib.Data.CResult

        Dim objLibraryInterfaceSetV23 As New FileImportLibV23.Data.CRequest
        Dim objResultV23 As New FileImportLibV23.Data.CResult
        Dim objFileImportControllerV23 As New FileImportLibV23.CFileImportController

        ' Two loop variables are used: this one for the password branch and the next one for the
        ' name branch.
        Dim objTrackInfo As CTrackInfo
        Dim objTrackLoadInfo As CTrackInfo
        Dim strErrMsg As String = ""

        '------------------------------------------
        '   共通設定
        '------------------------------------------
        With objLibraryInterfaceSet

            ' -----　CommonSetting　-----
            setCommonSetting(.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

            ' -----　ImportLimitSetting　-----
            With .ImportLimitSetting
                ' WITH_LIMIT_MAX_ROW_COUNT caps how many rows the library returns. The cap is
                ' whatever CTrack.GetEmptyCount returns for the device's authentication data.
                .Limit = FileImportLib.Constant.Fixed.ELimit.WITH_LIMIT_MAX_ROW_COUNT
                .LimitMaxRowCount = CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
            End With

            ' -----　ImportItem　-----
            .ImportItem = FileImportLib.Constant.Fixed.EImportItem.TRACK

            ' -----　TrackRequestItems　-----
            With .TrackRequestItems
                ' The key type follows the device. Password mode sends the existing track
                ' passwords as KeyList, and otherwise the existing track names are sent.
                .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)
                If .TrackTypePassword = True Then

                    ' トラックパスワードがセットされている場合
                    For Each objTrackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection

                        ' Empty passwords are skipped, so blank slots never enter KeyList.
                        If Not objTrackInfo.TrackSetting.TrackPassword = "" Then
                            .KeyList.Add(objTrackInfo.TrackSetting.TrackPassword)
                        End If
                    Next
                Else

                    ' トラック名がセットされている場合
                    For Each objTrackLoadInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection

                        ' Names follow the same rule: only non-empty track names are listed.
                        If Not objTrackLoadInfo.TrackSetting.TrackName = "" Then
                            .KeyList.Add(objTrackLoadInfo.TrackSetting.TrackName)
                        End If
                    Next
                End If
            End With

            '-------V2.3追加-------------------------------------
            .VersionKey = objDeviceInfo.Key
            '----------------------------------------------------
        End With


        ' From here the flow matches LoadAbbrFromFile: the older import runs via the parent form,
        ' its objects are wrapped into V23 ones, then the device data and the version key are
        ' checked.
        objResult = Me.myParentForm.FileImportExecute(objLibraryInterfaceSet)

        ' FileImportLibV23に渡すデータを設定する
        objLibraryInterfaceSetV23.SetV2DataObject(objLibraryInterfaceSet)
        objResultV23.SetV2DataObject(objResult)

        Select Case objResultV23.Status
            ' Device data is chosen by the caller's key first, then by the result's DataObject key
            ' with conversion from the older format.
            Case FileImportLibV23.Constant.Fixed.EStatus.RETURN_WITHOUT_WINDOW

                '-------端末情報　振り分け----------
                If objResult.ContainsDevice(objDeviceInfo.Key) Then
                    objLibraryInterfaceSetV23.ImportData.Device.DeviceDataB02 _
                               = DirectCast(objResult.GetDevice(objDeviceInfo.Key), DataObjectV23.CDevice).DeviceDataB02.Copy
                Else
                    If objResult.ContainsDevice(objResult.DataObject.Key) Then
                        objLibraryInterfaceSetV23.ImportData.Device.DeviceDataB02 _
                                   = CConvertDevice.DataDataToV23(DirectCast(objResult.GetDevice(objResult.DataObject.Key), DataObject.CDevice).DeviceDataB02).Copy()
                    End If
                End If


                '変換元の側にデータが無いとき（VersionKey = Nothing)はデータが無いものと考える
                If objLibraryInterfaceSet.VersionKey Is Nothing OrElse "".Equals(objLibraryInterfaceSet.VersionKey) Then
                    ' A missing version key is reported as a wrong file format, and the V23
                    ' controller is not run.
                    objResultV23.Status = FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_FORMAT
                Else
                    ' The V23 result replaces the wrapped one, so the merge below reads data and
                    ' FileClass from this run.
                    objResultV23 = objFileImportControllerV23.Execute(objLibraryInterfaceSetV23)
                End If

            Case FileImportLibV23.Constant.Fixed.EStatus.RETURN_WITH_WINDOW
                'インポート処理なし。
                'V2.0で作ったデータをV2.3に変換後にViewにセット
                objResultV23.DataObjectV23.DeviceData = CConvertDevice.DataDataToV23(objResult.DataObject.DeviceData).Copy
        End Select

        ' Only SUCCESS merges tracks; every other listed status just selects a message key.
        Select Case objResultV23.Status

            ' 正常終了の場合
            Case FileImportLibV23.Constant.Fixed.EStatus.SUCCESS

                ' インポート処理を実行
                lngDataCount = CTrack.AuthTrack(objResultV23.DataObjectV23.DeviceData.Authentication.TrackCollection, objDeviceInfo.DeviceData.Authentication.TrackCollection, Not IsLoadedBinFile(objResultV23.FileClass))

                ' インポートしたデータのバリデータチェック
                CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, objDeviceInfo.DeviceData.Authentication.TrackCollection)

                ' 検索件数がゼロの場合
                If lngDataCount > 0 Then
                    ' AuthTrack's third argument is True for each non-binary file class and False
                    ' only for BIN, as decided by IsLoadedBinFile. The validator has already run
                    ' before this count check.
                    strErrMsg = ""
                Else
                    ' Nothing merged is reported the same way as a FAILED status.
                    strErrMsg = "Message_FailedDataLoad"
                End If

                ' キャンセルが押下された場合
            Case FileImportLibV23.Constant.Fixed.EStatus.CANCEL
                strErrMsg = "Message_CancelDataLoad"

                ' エラーが発生した場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED
                strErrMsg = "Message_FailedDataLoad"

                ' ファイルが空の場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_EMPTY
                strErrMsg = "Message_FailedFileEmpty"

                ' ファイルの形式が間違っている場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_FORMAT
                strErrMsg = "Message_FailedFileFormat"

                ' 選択したファイルにデータが含まれていない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_DATA_NOTHING
                strErrMsg = "Message_FailedFileDataNothing"

                ' 選択したファイルが見つからない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_SELECT
                strErrMsg = "Message_FailedFileSelect"

                ' 読み込み中のファイルが選択された場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_USING
                strErrMsg = "Message_FailedFileUsing"

                ' バイナリファイルアンロックキーが一致しない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_UNMATCHPASSWORD
                strErrMsg = "Message_FailedFileUnmatchPassword"

        End Select

        ' Statuses with no case here, including RETURN_WITH_WINDOW and RETURN_WITHOUT_WINDOW,
        ' leave the empty string.
        Return strErrMsg

    End Function

    ''' <summary>
    ''' Imports user records from a file into objDeviceInfo's user collection, capped at the count
    ''' CUser.GetEmptyCount returns. The two-stage file flow and the message mapping match the track
    ''' import.
    ''' </summary>
    Public Function LoadUserFromFile(ByRef objDeviceInfo As CDevice) As String

        ' Count of users AuthUser reports as merged. Zero or less yields Message_FailedDataLoad.
        Dim lngDataCount As Integer
        Dim objLibraryInterfaceSet As New FileImportLib.Data.CRequest
        Dim objResult As FileImportLib.Data.CResult

        Dim objLibraryInterfaceSetV23 As New FileImportLibV23.Data.CRequest
        Dim objResultV23 As New FileImportLibV23.Data.CResult
        Dim objFileImportControllerV23 As New FileImportLibV23.CFileImportController

        ' 読み込み中のユーザーデータ
        Dim objUserInfo As CUserInfo
        Dim strErrMsg As String = ""

        '------------------------------------------
        '   共通設定
        '------------------------------------------
        With objLibraryInterfaceSet

            ' -----　CommonSetting　-----
            setCommonSetting(.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

            ' -----　ImportLimitSetting　-----
            With .ImportLimitSetting
                .Limit = FileImportLib.Constant.Fixed.ELimit.WITH_LIMIT_MAX_ROW_COUNT
                ' The row cap comes from CUser.GetEmptyCount, a count separate from the track one
                ' even though both read the same Authentication object.
                .LimitMaxRowCount = CUser.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
            End With

            ' -----　ImportItem　-----
            .ImportItem = FileImportLib.Constant.Fixed.EImportItem.USER

            ' -----　UserRequestItems　-----
            With .UserRequestItems

                ' The authentication type and track-on state come from the device through
                ' parameter info and are passed to the library as request flags.
                .AuthTypeServer = myParameterInfo.IsAuthTypeServer(objDeviceInfo)
                .TrackOnWith = myParameterInfo.IsTrackOnWith(objDeviceInfo)
                For Each objUserInfo In objDeviceInfo.DeviceData.Authentication.UserCollection

                    ' Only non-empty user names go into KeyList.
                    If Not objUserInfo.AuthUserSetting.UserName = "" Then
                        .KeyList.Add(objUserInfo.AuthUserSetting.UserName)
                    End If
                Next
            End With

            '-------V2.3追加-------------------------------------
            .VersionKey = objDeviceInfo.Key
            '----------------------------------------------------
        End With

        ' Same older-library run and V23 wrapping as the other two file imports.
        objResult = Me.myParentForm.FileImportExecute(objLibraryInterfaceSet)

        ' FileImportLibV23に渡すデータを設定する
        objLibraryInterfaceSetV23.SetV2DataObject(objLibraryInterfaceSet)
        objResultV23.SetV2DataObject(objResult)

        Select Case objResultV23.Status

            ' Device data is chosen by the caller's key first, then by the result's DataObject key
            ' with conversion from the older format.
            Case FileImportLibV23.Constant.Fixed.EStatus.RETURN_WITHOUT_WINDOW

                '-------端末情報　振り分け----------
                If objResult.ContainsDevice(objDeviceInfo.Key) Then
                    objLibraryInterfaceSetV23.ImportData.Device.DeviceDataB02 _
                        = DirectCast(objResult.GetDevice(objDeviceInfo.Key), DataObjectV23.CDevice).DeviceDataB02.Copy
                Else
                    If objResult.ContainsDevice(objResult.DataObject.Key) Then
                        objLibraryInterfaceSetV23.ImportData.Device.DeviceDataB02 _
                                = CConvertDevice.DataDataToV23(DirectCast(objResult.GetDevice(objResult.DataObject.Key), DataObject.CDevice).DeviceDataB02).Copy()
                    End If
                End If


                '変換元の側にデータが無いとき（VersionKey = Nothing)はデータが無いものと考える
                If objLibraryInterfaceSet.VersionKey Is Nothing OrElse "".Equals(objLibraryInterfaceSet.VersionKey) Then
                    ' A missing version key is reported as a wrong file format, and the V23
                    ' controller is not run.
                    objResultV23.Status = FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_FORMAT
                Else
                    objResultV23 = objFileImportControllerV23.Execute(objLibraryInterfaceSetV23)
                End If

            ' Status stays RETURN_WITH_WINDOW, so no merge happens and the second Select returns
            ' an empty string.
            Case FileImportLibV23.Constant.Fixed.EStatus.RETURN_WITH_WINDOW
                'インポート処理なし。
                'V2.0で作ったデータをV2.3に変換後にViewにセット
                objResultV23.DataObjectV23.DeviceData = CConvertDevice.DataDataToV23(objResult.DataObject.DeviceData).Copy
        End Select

        Select Case objResultV23.Status

            ' 正常終了の場合
            Case FileImportLibV23.Constant.Fixed.EStatus.SUCCESS

                ' インポート処理を実行
                lngDataCount = CUser.AuthUser(objResultV23.DataObjectV23.DeviceData.Authentication.UserCollection, objDeviceInfo.DeviceData.Authentication.UserCollection, _
                                            Not IsLoadedBinFile(objResultV23.FileClass), objDeviceInfo)

                ' インポートしたデータのバリデータチェック
                CUser.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.UserCollection, _
                                          objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                          objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                          objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                          CUser.IsVisibleTrackSetting(objDeviceInfo))

                ' 検索件数がゼロの場合
                If lngDataCount > 0 Then
                    ' The validator runs before this check, over the device's whole user
                    ' collection. It uses the security, auth settings, tracks and
                    ' CUser.IsVisibleTrackSetting. AuthUser also receives the device itself.
                    strErrMsg = ""
                Else
                    ' Nothing merged is reported the same way as a FAILED status.
                    strErrMsg = "Message_FailedDataLoad"
                End If

                ' キャンセルが押下された場合
            Case FileImportLibV23.Constant.Fixed.EStatus.CANCEL
                strErrMsg = "Message_CancelDataLoad"

                ' エラーが発生した場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED
                strErrMsg = "Message_FailedDataLoad"

                ' ファイルが空の場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_EMPTY
                strErrMsg = "Message_FailedFileEmpty"

                ' 選択したファイルにデータが含まれていない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_DATA_NOTHING
                strErrMsg = "Message_FailedFileDataNothing"

                ' ファイルの形式が間違っている場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_FORMAT
                strErrMsg = "Message_FailedFileFormat"

                ' 選択したファイルが見つからない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_SELECT
                strErrMsg = "Message_FailedFileSelect"

                ' 読み込み中のファイルが選択された場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_USING
                strErrMsg = "Message_FailedFileUsing"

                ' バイナリファイルアンロックキーが一致しない場合
            Case FileImportLibV23.Constant.Fixed.EStatus.FAILED_FILE_UNMATCHPASSWORD
                strErrMsg = "Message_FailedFileUnmatchPassword"

        End Select

        ' Statuses with no case here leave the empty string.
        Return strErrMsg

    End Function


    ''' --------------------------------------------------
    ''' <summary>
    '''     本体より取得したファイルがバイナリファイルかを判定する
    ''' </summary>
    ''' <param name="enmFileClass">インポートしたファイルの種類</param>
    ''' <remarks></remarks>
    ''' <history>
    '''     Created 2010/04/08
    ''' </history>
    ''' --------------------------------------------------
    Private Function IsLoadedBinFile(ByVal enmFileClass As FileImportLibV23.Constant.Fixed.EFileClass) As Boolean

        ' Returns True only for BIN, and False for each other file class. Callers negate the
        ' result before passing it to AuthTrack and AuthUser.
        Select Case enmFileClass
            Case FileImportLibV23.Constant.Fixed.EFileClass.BIN
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Imports address book entries from LDAP into objDeviceInfo through a single LDAP controller:
    ''' its Request is filled, Execute is called, and its Result is read. Unlike the file import
    ''' there is no V23 stage and no non-Japan item conversion. The list window bounds and
    ''' intSelectRow play the same roles. Only SUCCESS, FAILED and CANCEL have cases, so any other
    ''' status returns an empty string.
    ''' </summary>
    Public Function LoadAbbrFromLDAP(ByVal intListStartRowCount As Integer, _
                                     ByVal intListSelectRowCount As Integer, _
                                     ByRef objDeviceInfo As CDevice, _
                                     ByVal intSelectRow As Integer) As String
        ' データ読み込み用LDAPライブラリコントローラー
        Dim objLDAPLibController As New CLDAPImportController
        ' データ取得件数保持用
        Dim lngAdd As Long
        ' Stays empty on success; failure and cancel branches store a resource key.
        Dim strErrMsg As String = ""

        ' Everything inside this With goes through the same controller, so the request must be
        ' complete before Execute is reached.
        With objLDAPLibController

            ' -----　CommonSetting　-----
            setCommonSetting(.Request.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

            ' -----　ImportLimitSetting　-----
            With .Request.ImportLimitSetting
                ' A list window bounded by the caller's start row and row count, as in the file
                ' import.
                .Limit = LDAPImportLib.Constant.Fixed.ELimit.WITH_LIMIT_LIST
                .ListStartRowCount = intListStartRowCount
                .ListSelectRowCount = intListSelectRowCount
            End With

            ' -----　ImportItem　-----
            .Request.ImportItem = LDAPImportLib.Constant.Fixed.EImportItem.ADDRESS

            ' -----　SendModeOptions　-----
            With .Request.AbbrRequestItems.SendModeOptions
                ' Only Email, IFax and Fax are set here. FTP, SMB and the SIP and IP address fax
                ' options are not set for LDAP.
                .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)
                .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, "")
            End With
            .Request.AbbrRequestItems.AutoChange = False

            ' -----　Execute　-----
            .Execute()

            ' -----　Result　-----
            Select Case .Result.Status

                ' 正常終了の場合
                Case LDAPImportLib.Constant.Fixed.EStatus.SUCCESS

                    ' 読み込むファイルの種類がリストの場合
                    Select Case .Result.LimitListSelect

                        '行を選択されたとき
                        Case LDAPImportLib.Constant.Fixed.ELimitListSelect.SELECT_START_ROW_OFF
                            ' lngAdd first holds the merge start position: 0 when no start row was
                            ' selected and intSelectRow otherwise. It is overwritten later by the
                            ' added count.
                            lngAdd = 0
                        Case LDAPImportLib.Constant.Fixed.ELimitListSelect.SELECT_START_ROW_ON
                            lngAdd = intSelectRow
                    End Select

                    ' The LDAP result holds older-format entries. They are converted into this new
                    ' V23 collection, which is what gets merged into the device.
                    Dim objOutputCollection As New DataObjectV23.Device.Address.CAbbrCollection

                    Utility.CAbbr.ConvertCollection(.Result.DataObject.DeviceData.Address.AbbrCollection, objOutputCollection)

                    Dim dlgFaxOptionSetting As FFaxOptionSetting
                    Dim enumTargetModel As DataObjectV23.Device.Common.CEnumDefine.TargetModelType
                    Dim enumSendMode As DataObjectV23.Device.Common.CEnumDefine.SendModeType

                    ' FaxのOptionSettingのダイアログを出す必要がある場合
                    ' Sipfax搭載機で読み込まれたデータの先頭がFaxFolderの場合
                    If (objDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True) _
                        AndAlso .Result.DataObject.DeviceData.Address.AbbrCollection.Count > 0 _
                        AndAlso .Result.DataObject.DeviceData.Address.AbbrCollection(0).WhatIsMySendMode = DataObject.Device.Common.CEnumDefine.SendModeType.FaxFolder Then

                        ' Here the dialog condition checks the unconverted LDAP entries. It needs
                        ' a SIP fax device, at least one entry, and a first entry whose
                        ' older-format send mode is FaxFolder. No file-class check applies.
                        dlgFaxOptionSetting = New FFaxOptionSetting(myParameterInfo)
                        If dlgFaxOptionSetting.ShowDialog(myParentForm) = DialogResult.OK Then
                            enumSendMode = dlgFaxOptionSetting.SendMode
                            enumTargetModel = dlgFaxOptionSetting.DeviceType
                            If enumSendMode = DataObjectV23.Device.Common.CEnumDefine.SendModeType.SipFax Then
                                ' The send mode conversion is applied to the converted V23
                                ' collection, not to the LDAP result.
                                Utility.CAbbr.ConvertSendMode(objOutputCollection, enumSendMode, enumTargetModel)
                            End If
                        Else

                            ' A cancelled dialog is reported as a cancelled load.
                            strErrMsg = "Message_CancelDataLoad"
                            ' Exit Select leaves the status Select, so the merge and validation
                            ' are skipped and the device's collection is left unchanged.
                            Exit Select

                        End If

                    End If

                    ' インポート処理を実行
                    lngAdd = Utility.CAbbr.AddressAbbr(objOutputCollection, objDeviceInfo.DeviceData.Address.AbbrCollection, lngAdd)

                    ' インポートしたデータのバリデータチェック
                    Utility.CAbbr.ImportDataValidator(objDeviceInfo.DeviceData.Address.AbbrCollection, "")

                    ' 検索件数がゼロの場合
                    If lngAdd > 0 Then
                        ' lngAdd now holds the count from AddressAbbr, which received the start
                        ' position in the same variable. For example, it goes in as 3, two entries
                        ' are added, and it becomes 2.
                        strErrMsg = ""
                    Else
                        strErrMsg = "Message_FailedDataLoad"
                    End If

                    ' エラーが発生した場合
                Case LDAPImportLib.Constant.Fixed.EStatus.FAILED
                    ' LDAP FAILED shares its key with a SUCCESS that added nothing.
                    strErrMsg = "Message_FailedDataLoad"

                    ' キャンセルが押下された場合
                Case LDAPImportLib.Constant.Fixed.EStatus.CANCEL
                    strErrMsg = "Message_CancelDataLoad"
            End Select
        End With

        ' Any LDAP status other than the three handled leaves the empty string.
        Return strErrMsg

    End Function

    ''' <summary>
    ''' Imports user records from LDAP into objDeviceInfo's user collection, capped at the
    ''' CUser.GetEmptyCount value, with the existing non-empty user names sent as KeyList. The merge
    ''' always passes True as AuthUser's third argument, the value the file path uses for non-binary
    ''' files.
    ''' </summary>
    Public Function LoadUserFromLDAP(ByRef objDeviceInfo As CDevice) As String

        '-----------
        '   定義
        '----------

        ' データ読み込み用LDAPライブラリコントローラー
        Dim objLDAPLibController As New CLDAPImportController
        ' データ取得件数保持用
        Dim lngAdd As Long
        Dim strErrMsg As String = ""
        Dim objUserInfo As CUserInfo

        With objLDAPLibController

            ' -----　CommonSetting　-----
            setCommonSetting(.Request.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

            ' -----　ImportLimitSetting　-----
            With .Request.ImportLimitSetting
                .Limit = LDAPImportLib.Constant.Fixed.ELimit.WITH_LIMIT_MAX_ROW_COUNT
                ' The row cap is the count CUser.GetEmptyCount returns, as in the file user
                ' import.
                .LimitMaxRowCount = CUser.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
            End With

            ' -----　ImportItem　-----
            .Request.ImportItem = LDAPImportLib.Constant.Fixed.EImportItem.USER

            ' -----　UserRequestItems　-----
            With .Request.UserRequestItems
                ' The same authentication type and track-on flags as the file user import are
                ' sent.
                .AuthTypeServer = myParameterInfo.IsAuthTypeServer(objDeviceInfo)
                .TrackOnWith = myParameterInfo.IsTrackOnWith(objDeviceInfo)
                For Each objUserInfo In objDeviceInfo.DeviceData.Authentication.UserCollection

                    ' Blank user names are not sent as keys.
                    If Not objUserInfo.AuthUserSetting.UserName = "" Then
                        .KeyList.Add(objUserInfo.AuthUserSetting.UserName)
                    End If
                Next
            End With

            ' -----　Execute　-----
            .Execute()

            ' -----　Result　-----
            Select Case .Result.Status

                ' 正常終了の場合
                Case LDAPImportLib.Constant.Fixed.EStatus.SUCCESS

                    ' インポート処理を実行
                    lngAdd = CUser.AuthUser(.Result.DataObject.DeviceData.Authentication.UserCollection, _
                                            objDeviceInfo.DeviceData.Authentication.UserCollection, _
                                            True, _
                                            objDeviceInfo)

                    ' インポートしたデータのバリデータチェック
                    CUser.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.UserCollection, _
                                              objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                              objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                              objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                              CUser.IsVisibleTrackSetting(objDeviceInfo))

                    ' 検索件数がゼロの場合
                    If lngAdd > 0 Then
                        ' Success needs at least one merged user. The validator has already run
                        ' over the whole collection.
                        strErrMsg = ""
                    Else
                        strErrMsg = "Message_FailedDataLoad"
                    End If

                    ' エラーが発生した場合
                Case LDAPImportLib.Constant.Fixed.EStatus.FAILED
                    strErrMsg = "Message_FailedDataLoad"

                    ' キャンセルが押下された場合
                Case LDAPImportLib.Constant.Fixed.EStatus.CANCEL
                    strErrMsg = "Message_CancelDataLoad"
            End Select
        End With
        ' Statuses other than SUCCESS, FAILED and CANCEL return the empty string.
        Return strErrMsg
    End Function


    ''' <summary>
    ''' Imports track records from LDAP into objDeviceInfo's track collection, capped at the
    ''' CTrack.GetEmptyCount value. KeyList is always built from track names, even when
    ''' TrackTypePassword is True; the file import instead switches to passwords.
    ''' </summary>
    Public Function LoadTrackFromLDAP(ByRef objDeviceInfo As CDevice) As String

        '-----------
        '   定義
        '----------

        ' データ読み込み用LDAPライブラリコントローラー
        Dim objLDAPLibController As New CLDAPImportController
        ' データ取得件数保持用
        Dim lngAdd As Long
        Dim strErrMsg As String = ""
        Dim objTrackInfo As CTrackInfo

        With objLDAPLibController

            ' -----　CommonSetting　-----
            setCommonSetting(.Request.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

            ' -----　ImportLimitSetting　-----
            With .Request.ImportLimitSetting
                .Limit = LDAPImportLib.Constant.Fixed.ELimit.WITH_LIMIT_MAX_ROW_COUNT
                .LimitMaxRowCount = CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
            End With

            ' -----　ImportItem　-----
            .Request.ImportItem = LDAPImportLib.Constant.Fixed.EImportItem.TRACK

            ' -----　TrackRequestItems　-----
            With .Request.TrackRequestItems

                ' The password-mode flag is still sent to the library, but it does not change
                ' which keys are collected below.
                .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)
                For Each objTrackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection

                    ' Only non-empty track names are listed.
                    If Not objTrackInfo.TrackSetting.TrackName = "" Then
                        .KeyList.Add(objTrackInfo.TrackSetting.TrackName)
                    End If
                Next
            End With

            ' -----　Execute　-----
            .Execute()

            ' -----　Result　-----
            Select Case .Result.Status

                ' 正常終了の場合
                Case LDAPImportLib.Constant.Fixed.EStatus.SUCCESS

                    ' インポート処理を実行
                    lngAdd = CTrack.AuthTrack(.Result.DataObject.DeviceData.Authentication.TrackCollection, _
                                              objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                              True)

                    ' インポートしたデータのバリデータチェック
                    CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, objDeviceInfo.DeviceData.Authentication.TrackCollection)

                    ' 検索件数がゼロの場合
                    If lngAdd > 0 Then
                        ' AuthTrack was called with True, the same value the file path passes for
                        ' non-binary files.
                        strErrMsg = ""
                    Else
                        strErrMsg = "Message_FailedDataLoad"
                    End If

                    ' エラーが発生した場合
                Case LDAPImportLib.Constant.Fixed.EStatus.FAILED
                    strErrMsg = "Message_FailedDataLoad"

                    ' キャンセルが押下された場合
                Case LDAPImportLib.Constant.Fixed.EStatus.CANCEL
                    strErrMsg = "Message_CancelDataLoad"
            End Select
        End With
        ' Statuses other than SUCCESS, FAILED and CANCEL return the empty string.
        Return strErrMsg
    End Function

    ''' <summary>
    ''' Writes each entered address book entry to a .txt file the user picks, as a tab-separated row
    ''' of name, send mode name and address under a header row of resource titles. If no entry is
    ''' entered it shows Error_NoDataSaving and writes nothing. An empty dialog path also ends
    ''' without writing or a message.
    ''' </summary>
    Public Shared Sub SaveTabTextAbbr(ByVal objAddress As DataObjectV23.Device.CAddress, _
                                      ByVal objParameterInfo As CParameterInfo)

        ' テキストファイルに書き込む文字列
        Dim objOutput As New StringBuilder
        ' Created before the Try so the Catch can show any failure, including one from the
        ' resource lookups or the file write.
        Dim objMsgbox As New CMessageBox(objParameterInfo.MessageBoxTitle)
        Dim i As Integer
        ' Set by any entered row, and decides whether the file dialog is shown at all.
        Dim blnIsEntryList As Boolean = False

        Try

            ' 行のタイトルをセット
            objOutput.Append(CResource.GetResource("ListColumn_DialName", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_SendMode", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_Address", "", "") & vbCrLf)

            ' Items whose IsEntry is not True are skipped entirely, so unused slots never appear
            ' in the file.
            For i = 0 To objAddress.AbbrCollection.Count - 1
                ' リストに確定データがある場合
                If objAddress.AbbrCollection(i).IsEntry = True Then
                    objOutput.Append(objAddress.AbbrCollection(i).Name & vbTab)
                    ' The send mode is written as its display name from parameter info, not as the
                    ' raw value.
                    objOutput.Append(objParameterInfo.GetSendModeNameSpeedDial(objAddress.AbbrCollection(i).SendConfiguration.AddressInfo.SendMode) & vbTab)
                    ' The address column text comes from GetAddressPhone, with its two extra
                    ' arguments passed as Nothing.
                    objOutput.Append(objParameterInfo.GetAddressPhone(objAddress.AbbrCollection(i).SendConfiguration.AddressInfo, Nothing, Nothing))
                    objOutput.Append(vbCrLf)
                    blnIsEntryList = True
                End If
            Next

            ' Checked after the loop, so a collection with zero items or no entered items never
            ' opens the save dialog.
            If blnIsEntryList = False Then
                ' アドレス帳データがない場合は処理を抜ける
                objMsgbox.ShowMsgWithProduct("Error_NoDataSaving", MessageBoxButtons.OK)
                Exit Sub
            End If
            ' The default file name is the FileItem_Address resource, an underscore, the
            ' GetTimeStamp text and ".txt". The filter pairs the FileType_AddressData resource
            ' with *.txt.
            Dim strFilePath As String = CTextUtility.OpenSaveFileDialog( _
                            CResource.GetResource("FileItem_Address", "", "") & "_" & GetTimeStamp() & ".txt", CResource.GetResource("FileType_AddressData", "", "") & "|*.txt")
            ' An empty path is treated as the user cancelling: nothing is written and no message
            ' is shown.
            If strFilePath = "" Then
                Exit Sub
            End If
            ' Encoding.Default uses the platform's default encoding, so the bytes written depend
            ' on the machine running the tool.
            CTextUtility.WriteStringBuilderFile(strFilePath, objOutput, System.Text.Encoding.Default)
            objMsgbox.ShowMsgWithProduct("Message_CompleteCreateTabTextFile", MessageBoxButtons.OK)

        Catch ex As Exception
            ' Any exception while building, choosing or writing is shown with its message instead
            ' of reaching the caller.
            objMsgbox.ShowSystemErrorMsg(ex.Message)
        Finally
            ' Both locals are set to Nothing on every exit path, including the early Exit Sub
            ' ones, because Finally still runs.
            objOutput = Nothing
            objMsgbox = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Writes entered track records as tab-separated text. The leading columns depend on
    ''' objAuthSetting.TrackMode.TrackType: "Password" gives password and TrackInfo columns, and
    ''' anything else gives a single track name column. Both layouts then add three limit columns
    ''' and three counter columns.
    ''' </summary>
    Public Shared Sub SaveTabTextTrack(ByVal objTrackCollection As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal objParameterInfo As CParameterInfo, _
                                       ByVal objAuthSetting As DataObjectV23.Device.UserAuth.CAuthSetting)


        ' テキストファイルに書き込む文字列
        Dim objOutput As New StringBuilder
        Dim objMsgbox As New CMessageBox(objParameterInfo.MessageBoxTitle)
        Dim i As Integer
        Dim blnIsEntryList As Boolean = False

        Try

            ' 行のタイトルをセット
            If objAuthSetting.TrackMode.TrackType = "Password" Then
                ' Password-mode header: the password title, then the File_Name title. Rows must
                ' append TrackPassword and then TrackInfo to stay aligned.
                objOutput.Append(CResource.GetResource("ListColumn_TrackPassword", "", "") & vbTab & _
                                 CResource.GetResource("ListColumn_File_Name", "", "") & vbTab)
            Else
                ' The name-mode header has one leading column, so rows are seven columns wide
                ' instead of eight.
                objOutput.Append(CResource.GetResource("ListColumn_TrackName", "", "") & vbTab)
            End If

            ' Limit columns come before counter columns, and this order must match the Append
            ' order in the loop.
            objOutput.Append(CResource.GetResource("ListColumn_File_Limit_Total", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Limit_Color", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Limit_Bw", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Counter_Total", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Counter_Color", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Counter_Bw", "", "") & vbCrLf)

            ' Only entered tracks produce rows. The empty-list message and the early exit below
            ' rely on blnIsEntryList.
            For i = 0 To objTrackCollection.Count - 1
                ' リストに確定データがある場合
                If objTrackCollection(i).IsEntry = True Then


                    ' Uses the same TrackType test as the header, so header and rows always share
                    ' the same leading columns.
                    If objAuthSetting.TrackMode.TrackType = "Password" Then
                        objOutput.Append(objTrackCollection(i).TrackSetting.TrackPassword & vbTab)
                        objOutput.Append(objTrackCollection(i).TrackSetting.TrackInfo & vbTab)
                    Else
                        objOutput.Append(objTrackCollection(i).TrackSetting.TrackName & vbTab)
                    End If


                    ' A limit is written as its number only when IsLimitOn is True. Otherwise the
                    ' No_Limit_Setting resource text fills the column, so a stored limit of 500
                    ' with IsLimitOn False is written as that text.
                    If objTrackCollection(i).TrackSetting.TotalPrint.IsLimitOn = True Then
                        objOutput.Append(objTrackCollection(i).TrackSetting.TotalPrint.Limit & vbTab)
                    Else
                        objOutput.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                    End If

                    If objTrackCollection(i).TrackSetting.ColorPrint.IsLimitOn = True Then
                        objOutput.Append(objTrackCollection(i).TrackSetting.ColorPrint.Limit & vbTab)
                    Else
                        objOutput.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                    End If

                    If objTrackCollection(i).TrackSetting.BwPrint.IsLimitOn = True Then
                        objOutput.Append(objTrackCollection(i).TrackSetting.BwPrint.Limit & vbTab)
                    Else
                        objOutput.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                    End If

                    ' Counters are read from TotalCounterList by the names "Total", "FullColor"
                    ' and "Bw". The Bw value ends the row with a line break.
                    objOutput.Append(objTrackCollection(i).TrackCounter.TotalCounterList.GetCounterValue("Total") & vbTab)
                    objOutput.Append(objTrackCollection(i).TrackCounter.TotalCounterList.GetCounterValue("FullColor") & vbTab)
                    objOutput.Append(objTrackCollection(i).TrackCounter.TotalCounterList.GetCounterValue("Bw") & vbCrLf)

                    blnIsEntryList = True
                End If
            Next

            If blnIsEntryList = False Then
                ' アドレス帳データがない場合は処理を抜ける
                objMsgbox.ShowMsgWithProduct("Error_NoDataSaving", MessageBoxButtons.OK)
                Exit Sub
            End If
            ' Same naming pattern as the address export, using the FileItem_Track and
            ' FileType_TrackData resources.
            Dim strFilePath As String = CTextUtility.OpenSaveFileDialog( _
                            CResource.GetResource("FileItem_Track", "", "") & "_" & GetTimeStamp() & ".txt", CResource.GetResource("FileType_TrackData", "", "") & "|*.txt")
            If strFilePath = "" Then
                Exit Sub
            End If
            ' Written with the same default encoding as the other exports.
            CTextUtility.WriteStringBuilderFile(strFilePath, objOutput, System.Text.Encoding.Default)
            objMsgbox.ShowMsgWithProduct("Message_CompleteCreateTabTextFile", MessageBoxButtons.OK)

        Catch ex As Exception
            objMsgbox.ShowSystemErrorMsg(ex.Message)
        Finally
            objOutput = Nothing
            objMsgbox = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Writes entered user records as tab-separated text with eight columns: user name, address,
    ''' the total, color and black-and-white limits, and the three matching counters. Empty-list,
    ''' cancelled-dialog and error handling match the other two Save methods.
    ''' </summary>
    Public Shared Sub SaveTabTextUser(ByVal objUserCollection As CUserInfoCollection, _
                                      ByVal objParameterInfo As CParameterInfo)

        ' テキストファイルに書き込む文字列
        Dim objOutput As New StringBuilder
        Dim objMsgbox As New CMessageBox(objParameterInfo.MessageBoxTitle)
        Dim i As Integer
        Dim blnIsEntryList As Boolean = False

        Try

            ' 行のタイトルをセット
            objOutput.Append(CResource.GetResource("ListColumn_UserName", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_UserAddress", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Limit_Total", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Limit_Color", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Limit_Bw", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Counter_Total", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Counter_Color", "", "") & vbTab & _
                             CResource.GetResource("ListColumn_File_Counter_Bw", "", "") & vbCrLf)

            For i = 0 To objUserCollection.Count - 1
                ' リストに確定データがある場合
                If objUserCollection(i).IsEntry = True Then
                    ' Name and address are written as stored, each followed by a tab.
                    objOutput.Append(objUserCollection(i).AuthUserSetting.UserName & vbTab)
                    objOutput.Append(objUserCollection(i).AuthUserSetting.Address & vbTab)

                    ' Each limit column shows the limit only when IsLimitOn is True, and the
                    ' No_Limit_Setting text otherwise.
                    If objUserCollection(i).AuthUserSetting.TotalPrint.IsLimitOn = True Then
                        objOutput.Append(objUserCollection(i).AuthUserSetting.TotalPrint.Limit & vbTab)
                    Else
                        objOutput.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                    End If

                    If objUserCollection(i).AuthUserSetting.ColorPrint.IsLimitOn = True Then
                        objOutput.Append(objUserCollection(i).AuthUserSetting.ColorPrint.Limit & vbTab)
                    Else
                        objOutput.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                    End If

                    If objUserCollection(i).AuthUserSetting.BwPrint.IsLimitOn = True Then
                        objOutput.Append(objUserCollection(i).AuthUserSetting.BwPrint.Limit & vbTab)
                    Else
                        objOutput.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                    End If

                    ' Counters come from AuthCounter rather than a track counter, read by the same
                    ' three names.
                    objOutput.Append(objUserCollection(i).AuthCounter.TotalCounterList.GetCounterValue("Total") & vbTab)
                    objOutput.Append(objUserCollection(i).AuthCounter.TotalCounterList.GetCounterValue("FullColor") & vbTab)
                    objOutput.Append(objUserCollection(i).AuthCounter.TotalCounterList.GetCounterValue("Bw") & vbCrLf)
                    blnIsEntryList = True
                End If
            Next

            If blnIsEntryList = False Then
                ' アドレス帳データがない場合は処理を抜ける
                objMsgbox.ShowMsgWithProduct("Error_NoDataSaving", MessageBoxButtons.OK)
                Exit Sub
            End If
            ' The default name uses the FileItem_User resource and the timestamp; the filter uses
            ' FileType_UserData.
            Dim strFilePath As String = CTextUtility.OpenSaveFileDialog( _
                            CResource.GetResource("FileItem_User", "", "") & "_" & GetTimeStamp() & ".txt", CResource.GetResource("FileType_UserData", "", "") & "|*.txt")
            If strFilePath = "" Then
                Exit Sub
            End If
            CTextUtility.WriteStringBuilderFile(strFilePath, objOutput, System.Text.Encoding.Default)
            objMsgbox.ShowMsgWithProduct("Message_CompleteCreateTabTextFile", MessageBoxButtons.OK)

        Catch ex As Exception
            objMsgbox.ShowSystemErrorMsg(ex.Message)
        Finally
            objOutput = Nothing
            objMsgbox = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Builds a year, month, day, hour, minute, second stamp with no separators. Now is read once,
    ''' so all parts come from the same instant.
    ''' </summary>
    Private Shared Function GetTimeStamp() As String
        Dim dtToDay As DateTime = System.DateTime.Now
        ' strTime(5) declares six elements, indexes 0 to 5.
        Dim strTime(5) As String

        ' The year is not padded; every other part is left-padded to two digits.
        strTime(0) = dtToDay.Year.ToString
        ' PadLeft turns a one-digit value such as 7 into "07", keeping each part two characters
        ' wide.
        strTime(1) = dtToDay.Month.ToString.PadLeft(2, "0"c)
        strTime(2) = dtToDay.Day.ToString.PadLeft(2, "0"c)
        strTime(3) = dtToDay.Hour.ToString.PadLeft(2, "0"c)
        strTime(4) = dtToDay.Minute.ToString.PadLeft(2, "0"c)
        strTime(5) = dtToDay.Second.ToString.PadLeft(2, "0"c)

        ' String.Concat joins the six parts in order, giving 14 characters for a four-digit year.
        Return String.Concat(strTime)

    End Function

End Class

End Namespace
