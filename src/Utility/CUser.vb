' Validates, counts, imports and pastes device user-authentication entries, and builds the
' list-view columns that show them. Validator checks one row in a fixed order: field rules,
' password strength unless authentication is server-based, track name, then name uniqueness. On
' the first failure it sets EditFlag and returns a resource key. The batch routines run
' InitLimitValue on each row and then call Validator with the row's position, so IsDuplicate can
' skip the row itself. The AuthUser overloads and GetPasteEnableData bring users in from other
' collections, and GetTrackName reconciles their track names against the device's track
' collection.
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant

Namespace Utility
Public Class CUser

    ''' <summary>
    ''' Subitem indices for the list view. CreateListColumns uses them as column ids and adds the
    ''' columns in this same 0 to 15 order.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0 'ステータス
    Public Const SUBITEM_NAME As Integer = 1 'ユーザ名
    Public Const SUBITEM_ADDRESS As Integer = 2 'メールアドレス
    Public Const SUBITEM_PRINT_ENABLED As Integer = 3 'Function Limit
    Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 4 'Color Print
    Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 5 'B/W Print
    Public Const SUBITEM_ENABLED_COPY As Integer = 6 'Copy
    Public Const SUBITEM_ENABLED_SCAN As Integer = 7 'Scan
    Public Const SUBITEM_ENABLED_FAX As Integer = 8 'Fax
    Public Const SUBITEM_ENABLED_BOX As Integer = 9 'Box
    Public Const SUBITEM_ENABLED_PRINT As Integer = 10
    Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 11
    Public Const SUBITEM_ENABLED_COLOR_SEND As Integer = 12
    Public Const SUBITEM_TOTAL_LIMIT As Integer = 13
    Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 14
    Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 15

    ''' <summary>
    ''' Stops at the first failing check and returns True only when all of them pass.
    ''' strErrorResource is reset first, so it stays empty on success. On success EditFlag is left
    ''' untouched, and callers such as AllValidator set the final flag themselves.
    ''' </summary>
    Public Shared Function Validator(ByRef objUserInfo As CUserInfo, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByVal objAuthSetting As Device.UserAuth.CAuthSetting, ByVal intListIndex As Integer, ByVal objUserCollection As CUserInfoCollection, ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, ByVal blnDoTrackSetting As Boolean, ByRef strErrorResource As String) As Boolean

        strErrorResource = ""

        Dim blnExist As Boolean

        ' The error status and pattern are read from Define.Validater right after Execute, so they
        ' describe this row only if nothing validates another row in between.
        If Not Define.Validater.Execute(objUserInfo.AuthUserSetting) Then
            objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        ' When the device authenticates against a server, the local password is not checked here
        ' at all.
        If Not objAuthSetting.AuthMode.IsAuthTypeServer AndAlso Not SecurityValidator(objUserInfo, objSecurity) Then

            ' Names Password as the failing item on Define.Validater, because Execute passed and
            ' this failure comes from SecurityValidator instead.
            Define.Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.Password

            objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
            strErrorResource = "Error_PasswordAgreement"
            Return False

        End If

        ' An empty TrackName is accepted. A non-empty one must equal the TrackName of some entry
        ' in objTrackCollection, and the scan stops at the first match.
        If blnDoTrackSetting Then
            With objUserInfo.AuthUserSetting
                If .TrackName <> "" Then
                    blnExist = False
                    For Each objTrackInfo As Device.UserAuth.CTrackInfo In objTrackCollection
                        If .TrackName = objTrackInfo.TrackSetting.TrackName Then
                            blnExist = True
                            Exit For
                        End If
                    Next
                    If Not blnExist Then
                        objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
                        strErrorResource = "ValidateError_TrackNameNoEntry"
                        Return False
                    End If
                End If
            End With
        End If

        ' Uniqueness is checked last, so a row that fails an earlier check gets OnError even if
        ' its name is also duplicated.
        If IsDuplicate(objUserInfo, intListIndex, objUserCollection) Then
            objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.duplicate
            strErrorResource = "ValidateError_UserNameDuplicated"
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True only when tracking with authentication is on and the device actually has a track
    ''' collection. Callers test this before GetTrackName, whose For Each would throw on a Nothing
    ''' collection.
    ''' </summary>
    Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As CDevice) As Boolean
        If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication Then
            If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                Return False
            End If
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Only rows flagged CreateData are normalised and validated. intListIndex still counts every row, so
    ''' it matches the row's position, which IsDuplicate needs to skip the row itself.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objUserCollection As CUserInfoCollection, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByVal objAuthSetting As Device.UserAuth.CAuthSetting, ByVal objTrackCollection As CTrackInfoCollection, ByVal blnDoTrackSetting As Boolean)
        ' Validator's error key is overwritten for every row and discarded here, so each row's
        ' outcome survives only in its EditFlag.
        Dim strErrorResource As String = ""
        Dim intListIndex As Integer = 0

        For Each objUserInfo As CUserInfo In objUserCollection
            With objUserInfo
                If (.EditFlag = Common.CEnumDefine.EEditFlag.CreateData) Then
                    If Not objUserInfo Is Nothing Then
                        InitLimitValue(objUserInfo.AuthUserSetting)
                    End If
                    ' A name not found in objTrackCollection becomes "", which Validator's track
                    ' check then accepts. For example, "Sales" with no such track becomes "" and
                    ' raises no track error. objTrackCollection must not be Nothing here, even
                    ' when blnDoTrackSetting is False.
                    .AuthUserSetting.TrackName = GetTrackName(.AuthUserSetting.TrackName, objTrackCollection)
                    Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource)
                End If
            End With
            ' Incremented for skipped rows as well, so it always equals the row's position in
            ' objUserCollection.
            intListIndex += 1
        Next

    End Sub

    ''' <summary>
    ''' Unlike AllValidator, this validates every row whatever its flag, DeleteData rows included.
    ''' Flags are changed only where Validator sets OnError or duplicate, and rows that pass keep
    ''' their current flag.
    ''' </summary>
    Public Shared Sub AllValidators(ByVal objUserCollection As CUserInfoCollection, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByVal objAuthSetting As Device.UserAuth.CAuthSetting, ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, ByVal blnDoTrackSetting As Boolean)
        Dim strErrorResource As String = ""
        Dim intListIndex As Integer = 0

        For Each objUserInfo As CUserInfo In objUserCollection

            With objUserInfo
                If Not objUserInfo Is Nothing Then
                    InitLimitValue(objUserInfo.AuthUserSetting)
                End If
                ' The returned Boolean is ignored, and the outcome is read later from each row's
                ' EditFlag.
                Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource)
            End With
            intListIndex += 1
        Next
    End Sub

    ''' <summary>
    ''' After validation the flag is derived by position against objOriginalUserCollection. A row
    ''' past its end becomes CreateData, a row equal to the original at the same index becomes NoEditData, and
    ''' any other row becomes UpdateData. Example: 3 original rows and 5 current rows make indices 3 and
    ''' 4 CreateData. This only holds while rows keep their original order.
    ''' </summary>
    Public Shared Sub AllValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection, ByVal blnDoTrackSetting As Boolean, ByVal objUserCollection As CUserInfoCollection, ByVal objOriginalUserCollection As CUserInfoCollection)
        Dim strErrorResource As String = ""
        Dim intListIndex As Integer = 0

        With objUserCollection
            ' An indexed loop is used because both Validator and the comparison with
            ' objOriginalUserCollection depend on position.
            For intListIndex = 0 To .Count - 1
                If Not .Item(intListIndex) Is Nothing Then
                    With .Item(intListIndex)
                        InitLimitValue(.AuthUserSetting)
                    End With
                End If
                If .Item(intListIndex).EditFlag <> Common.CEnumDefine.EEditFlag.DeleteData Then
                    ' Rows that fail keep the OnError or Duplicate flag set by Validator. Rows
                    ' flagged DeleteData are neither validated nor reflagged.
                    If Validator(.Item(intListIndex), objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource) Then
                        If intListIndex > objOriginalUserCollection.Count - 1 Then
                            .Item(intListIndex).EditFlag = Common.CEnumDefine.EEditFlag.CreateData
                        ElseIf .Item(intListIndex).Equals(objOriginalUserCollection.Item(intListIndex)) Then
                            .Item(intListIndex).EditFlag = Common.CEnumDefine.EEditFlag.NoEditData
                        Else
                            .Item(intListIndex).EditFlag = Common.CEnumDefine.EEditFlag.UpdateData
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Linear scan, so each batch validator does roughly n×n comparisons. Empty names never count:
    ''' an empty name only equals other empty names, and those are excluded. With names A, B, A,
    ''' index 0 matches row 2, and index 2 matches row 0, so both rows get flagged. Passing -1
    ''' excludes no row, which is how GetPasteEnableData checks users that are not in the
    ''' collection.
    ''' </summary>
    Public Shared Function IsDuplicate(ByVal objUserInfo As CUserInfo, ByVal intListIndex As Integer, ByVal objUserDataCollection As CUserInfoCollection) As Boolean
        Dim blnIsDuplicate As Boolean = False

        With objUserDataCollection
            For intListIndex1 As Integer = 0 To .Count - 1
                With .Item(intListIndex1)
                    If intListIndex1 <> intListIndex Then       '自分自身は除く
                        If Not .AuthUserSetting.UserName = "" AndAlso .AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
                            blnIsDuplicate = True
                            Exit For
                        End If
                    End If
                End With
            Next
        End With

        Return blnIsDuplicate
    End Function

    ''' <summary>
    ''' Empty is whatever remains of the maximum after entries and errors. For example, a maximum of
    ''' 100 with 40 entries and 2 errors gives 58. With a maximum of 0 and 3 entries it gives -3,
    ''' because nothing clamps the result.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, ByRef intMaxCount As Integer, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
        intMaxCount = GetMaxCount(objAuthentication)
        intEntryCount = 0       'Entry数カウント
        intEmptyCount = 0       'Empty数カウント
        intErrorCount = 0       'Error数カウント

        For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
            With objUserInfo
                If (.IsEntry) Then intEntryCount += 1
                If (.IsError) Then intErrorCount += 1
            End With
        Next

        intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
    End Sub

    ''' <summary>
    ''' AuthType "None" gives 0 whatever the track mode, since the first two branches yield the same
    ''' value. Authentication without tracking uses the device's MaxEntry capability. Authentication
    ''' with tracking uses AssignedAuthUser.
    ''' </summary>
    Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
        Dim intMaxCount As Integer = 0
        With objAuthentication.AuthSetting
            If .AuthMode.AuthType = "None" _
                AndAlso .TrackMode.TrackType = "None" Then
                intMaxCount = 0
            ElseIf .AuthMode.AuthType = "None" Then
                intMaxCount = 0
            ElseIf .TrackMode.TrackType = "None" Then
                intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
            Else
                intMaxCount = CInt(.AuthMode.AssignedAuthUser)
            End If
        End With
        Return intMaxCount
    End Function

    ''' <summary>
    ''' Both wrappers only pass the question on to CUserInfoCollection, where the rule itself lives.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objUserCollection As CUserInfoCollection) As Boolean
        Return objUserCollection.IsEdited
    End Function


    Public Shared Function IsError(ByVal objUserCollection As CUserInfoCollection) As Boolean
        Return objUserCollection.IsError
    End Function

    ''' <summary>
    ''' Each source user is converted into a new object flagged CreateData. With blnDoEnableInit every
    ''' print, send and function permission is turned on and the track fields stay as converted.
    ''' Otherwise TrackID is cleared and TrackName is kept only if the device has that track.
    ''' </summary>
    Public Shared Function AuthUser(ByVal objFromData As DataObject.Device.UserAuth.CUserInfoCollection, _
                                    ByVal objToData As CUserInfoCollection, _
                                    ByVal blnDoEnableInit As Boolean, _
                                    ByVal objDeviceInfo As CDevice) As Integer
        Dim intCount As Integer = 0

        For intListIndex As Integer = 0 To objFromData.Count - 1
            Dim objUserInfo As New DataObjectV23.Device.UserAuth.CUserInfo
            objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.CreateData
            ' Only AuthUserSetting is converted from the source row. Nothing from the source's
            ' counter data is read in this overload.
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(objFromData.Item(intListIndex).AuthUserSetting, objUserInfo.AuthUserSetting)
            ' In this branch the track fields are not reconciled with the device, so a TrackName
            ' the device lacks survives and fails Validator's track check when track checks run.
            If blnDoEnableInit Then

                With objUserInfo.AuthUserSetting
                    .BwPrint.IsPrint = True
                    .ColorPrint.IsPrint = True
                    .ColorSend.IsSend = True
                    With .FunctionLimit
                        .IsEnableBox = True
                        .IsEnableCopy = True
                        .IsEnableFaxSend = True
                        .IsEnablePrint = True
                        .IsEnablePrintSend = True
                        .IsEnableScan = True
                    End With
                End With
            Else
                With objUserInfo.AuthUserSetting
                    If IsVisibleTrackSetting(objDeviceInfo) Then
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With
            End If
            ' Every source row is added, so the result always equals objFromData.Count. No
            ' capacity check against GetMaxCount is made here.
            objToData.Add(objUserInfo)
            intCount += 1
        Next

        Return intCount
    End Function

    ''' <summary>
    ''' Unlike the overload above, this changes the source objects in place and adds those same
    ''' instances to objToData, so both collections then hold and share them.
    ''' </summary>
    Public Shared Function AuthUser(ByVal objFromData As CUserInfoCollection, _
                                    ByVal objToData As CUserInfoCollection, _
                                    ByVal blnDoEnableInit As Boolean, _
                                    ByVal objDeviceInfo As CDevice) As Integer
        Dim intCount As Integer = 0

        For intListIndex As Integer = 0 To objFromData.Count - 1
            objFromData(intListIndex).EditFlag = Common.CEnumDefine.EEditFlag.CreateData
            If blnDoEnableInit Then

                With objFromData.Item(intListIndex).AuthUserSetting
                    .BwPrint.IsPrint = True
                    .ColorPrint.IsPrint = True
                    .ColorSend.IsSend = True
                    With .FunctionLimit
                        .IsEnableBox = True
                        .IsEnableCopy = True
                        .IsEnableFaxSend = True
                        .IsEnablePrint = True
                        .IsEnablePrintSend = True
                        .IsEnableScan = True
                    End With
                End With
            Else
                With objFromData.Item(intListIndex).AuthUserSetting
                    If IsVisibleTrackSetting(objDeviceInfo) Then
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With
                ' The counter is reset to defaults only in this branch. With blnDoEnableInit the
                ' source row keeps its counter values.
                objFromData.Item(intListIndex).AuthCounter.SetDefault()
            End If
            objToData.Add(objFromData.Item(intListIndex))
            intCount += 1
        Next

        Return intCount
    End Function

    Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer

        Dim intUserEmptyCount As Integer

        ' The literals passed for the other ByRef outputs receive their values in temporaries, so
        ' only the empty count reaches the caller.
        DataCount(objAuthentication, 0, 0, intUserEmptyCount, 0)

        Return intUserEmptyCount

    End Function

    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection()

        With objListColumnCollection
            ' Status, name, address, function limit and the three limit columns pass True as the
            ' last argument and are left-aligned. The nine permission columns pass False and are
            ' centred.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))

            .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True)) 'Function Limit
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, Library.CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, Library.CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BOX, Library.CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COLOR_SEND, Library.CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))

        End With
        Return objListColumnCollection
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            ' ListView.Clear removes both items and columns, so the view must be refilled after
            ' the columns are re-added in collection order.
            .Clear()
            Dim objListColumn As MainControl.CListView.CListColumn
            For Each objListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' セキュリティレベルが高い場合、パスワード設定チェック
    ''' </summary>
    ''' <param name="objUserInfo"></param>
    ''' <param name="objSecurity"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SecurityValidator(ByVal objUserInfo As CUserInfo, ByVal objSecurity As AdminSetting.Permanent.CSecurity) As Boolean

        Dim strPassword As String

        'デバイスのセキュリティレベル、又はパスワード同意が「高」の場合
        If objSecurity.IsSerurityLevelHigh OrElse _
           objSecurity.IsPasswordAgreement Then

            ' Either flag alone triggers the strength rule. Otherwise any password passes, even an
            ' empty one.
            strPassword = objUserInfo.AuthUserSetting.Password
            'パスワードの設定内容をチェック
            If Not PasswordAgreementOk(strPassword) Then
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' UserInfoチェック
    ''' </summary>
    ''' <param name="_Password"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
        ' Nothing fails at once.
        If _Password Is Nothing Then
            Return False
        End If
        ' PSA指定文字数以下
        If _Password.Length < 8 Then
            ' The length test runs before Chars(0), so the character check below never sees an
            ' empty string. For example, "abc1234" fails here with 7 characters.
            Return False
        End If
        ' 同一文字列
        If _Password.Equals(New [String](_Password.Chars(0), _Password.Length)) Then
            ' Fails when every character is the same. "aaaaaaaa" fails, while "aaaaaaab" passes.
            Return False
        End If
        Return True
    End Function

    Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal objClipUserCollection As Device.UserAuth.CUserInfoCollection, ByVal objMyDeviceInfo As CDevice, ByVal objMyDeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Device.UserAuth.CUserInfoCollection
        Dim objPasteEnableUserCollection As New Device.UserAuth.CUserInfoCollection

        ' Clipboard users are checked only against users already on the device, not against each
        ' other, so two clipboard entries with the same name can both be returned.
        For Each objClipUserInfo As Device.UserAuth.CUserInfo In objClipUserCollection

            '重複チェック
            If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection) Then
                Continue For
            End If

            ' Works on a copy made by PasteItem, so the clipboard objects are not altered. The
            ' returned collection is new, and the device's own collection is not changed here.
            Dim objMyUserInfo As Device.UserAuth.CUserInfo = PasteItem(objClipUserInfo)

            If objMyUserInfo Is Nothing Then
                Continue For
            End If

            If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                objMyUserInfo.AuthUserSetting.Password = ""
            End If

            If IsVisibleTrackSetting(objMyDeviceInfo) Then
                ' A track the target device lacks becomes "". Without visible track settings, the
                ' name is cleared outright.
                objMyUserInfo.AuthUserSetting.TrackName = GetTrackName(objMyUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
            Else
                objMyUserInfo.AuthUserSetting.TrackName = ""
            End If
            ' Limits are normalised here as well, so pasted rows match rows that went through the
            ' batch validators.
            InitLimitValue(objMyUserInfo.AuthUserSetting)
            objPasteEnableUserCollection.Add(objMyUserInfo)

        Next

        Return objPasteEnableUserCollection

    End Function

    ''' <summary>
    ''' Returns the given name only if some track has exactly that name, and "" otherwise. An empty
    ''' input therefore always yields "".
    ''' </summary>
    Private Shared Function GetTrackName(ByVal strClipTrackName As String, ByVal objMyTrackCollection As CTrackInfoCollection) As String
        Dim strMyTrackName As String = ""

        For Each objMyTrackInfo As CTrackInfo In objMyTrackCollection
            If objMyTrackInfo.TrackSetting.TrackName = strClipTrackName Then
                strMyTrackName = strClipTrackName
                Exit For
            End If
        Next

        Return strMyTrackName
    End Function

    Private Shared Function PasteItem(ByVal objClipUserInfo As CUserInfo) As CUserInfo
        Dim objMyUserInfo As New CUserInfo

        With objMyUserInfo
            ' AuthUserSetting is copied through Copy() rather than assigned. Of the counter, only
            ' AuthNo and UserType are carried over, and the other counter fields keep the new
            ' object's defaults. EditFlag passes through unchanged.
            .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy()
            With .AuthCounter
                .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                .UserType = objClipUserInfo.AuthCounter.UserType
            End With
            .EditFlag = objClipUserInfo.EditFlag
            .IsExecuteCounterClear = objClipUserInfo.IsExecuteCounterClear
        End With

        Return objMyUserInfo
    End Function

    ''' <summary>
    ''' '2009/02/09 Updated
    ''' </summary>
    ''' <param name="objAuthUserSetting"></param>
    ''' <remarks></remarks>
    Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As Device.UserAuth.Parameter.CAuthUserSetting)
        ' Limits are strings. Any limit whose switch is off becomes "0" whatever it held, while a
        ' limit whose switch is on keeps its text, even a non-numeric one. For example, Total off
        ' holding "abc" becomes "0", but Color on holding "abc" stays as it is. Every batch
        ' validator runs this before Validator, so Validator sees "0" for limits that are switched
        ' off.
        With objAuthUserSetting
            If Not .TotalPrint.IsLimitOn Then
                .TotalPrint.Limit = "0"
            End If
            If Not .ColorPrint.IsLimitOn Then
                .ColorPrint.Limit = "0"
            End If
            If Not .BwPrint.IsLimitOn Then
                .BwPrint.Limit = "0"
            End If
        End With

    End Sub


    ''' <summary>
    ''' Default設定の際の不正データ対策(Totalが不正値だとColor,BwもErrorになるため)
    ''' </summary>
    ''' <param name="objUserCollection"></param>
    ''' <remarks></remarks>
    Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As CUserInfoCollection)
        ' Unlike InitLimitValue, this resets non-numeric limits whatever their switch says. Values
        ' that IsNumeric accepts, such as "1.5", are kept as they are.
        For Each objUserInfo As CUserInfo In objUserCollection

            'Null防止
            If objUserInfo Is Nothing Then
                ' The first Nothing row ends the whole routine, so rows after it are left
                ' unprocessed.
                Exit Sub
            End If

            With objUserInfo.AuthUserSetting
                If Not IsNumeric(.TotalPrint.Limit) Then
                    .TotalPrint.Limit = "0"
                End If
                If Not IsNumeric(.ColorPrint.Limit) Then
                    .ColorPrint.Limit = "0"
                End If
                If Not IsNumeric(.BwPrint.Limit) Then
                    .BwPrint.Limit = "0"
                End If
            End With
        Next
    End Sub

End Class
End Namespace
