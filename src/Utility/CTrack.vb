' Shared helpers for the track list in a device's user authentication settings. Validator checks
' one entry in three stages: field input, the SecurityValidator and PasswordAgreementOk password
' rule, and an IsDuplicate scan. ImportDataValidator and AllValidator run Validator across a
' CTrackInfoCollection and record each outcome in the entry's EditFlag. Counting helpers work out
' free slots from the device capacity. AuthTrack and GetPasteEnableData bring entries in from
' older-version data, another collection or the clipboard, and the column helpers build the
' ListView layout keyed by the SUBITEM constants. Error details pass through the shared
' Define.Validater fields, so they describe the latest failing check.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

Namespace Utility
    Public Class CTrack

        ''' <summary>
        ''' Subitem indexes identify the list columns, not their display order. In password mode
        ''' CreateListColumns adds SUBITEM_PASSWORD (9) second, right after the status column, so a
        ''' column's position differs from its index.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NAME As Integer = 1
        Public Const SUBITEM_PRINT_ENABLED As Integer = 2
        Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 3
        Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 4
        Public Const SUBITEM_ENABLED_COLOR_SEND As Integer = 5
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 6
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 7
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 8
        Public Const SUBITEM_PASSWORD As Integer = 9
        
#Region "Validator"
        ''' <summary>
        ''' Runs three checks in order: field input, password policy, then duplicates. The first
        ''' failure sets EditFlag (OnError, or Duplicate for a clash), puts a resource key in
        ''' strErrorResource and returns False. On success it returns True and leaves EditFlag as it
        ''' was, so callers set NoEditData, CreateData or UpdateData themselves.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSetting As UserAuth.CAuthSetting, _
                ByVal objSecurity As CSecurity, _
                ByRef objTrackInfo As CTrackInfo, _
                ByVal intListIndex As Integer, _
                ByVal objTrackCollection As CTrackInfoCollection, _
                ByRef strErrorResource As String) As Boolean

            ' Stays True because every failure path returns False early. Reaching the end means
            ' all three checks passed.
            Dim blnResult As Boolean = True
            strErrorResource = ""

            '-----------------------------------------------------
            'Base Validate
            '-----------------------------------------------------
            If (Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting)) Then
                '入力チェックでエラーが発生した場合無条件でエラー状態とする。
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                ' Turns the status and format pattern left in Define.Validater by Execute into a
                ' resource key for the caller to display.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If


            '-----------------------------------------------------
            'パスワード合意書対応
            '-----------------------------------------------------
            If (SecurityValidator(objTrackInfo, objSecurity) = False) Then
                ' Marks the password as the failing field in the shared validator state, the same
                ' way the base check records its own error item.
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If

            '-----------------------------------------------------
            'Dupli Validate
            '-----------------------------------------------------
            If (IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType)) Then
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.Duplicate
                ' The literal "Password" selects password-based tracking. Any other type,
                ' including "None", is reported as a name clash, matching the branch IsDuplicate
                ' took.
                If (objAuthSetting.TrackMode.TrackType = "Password") Then
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                    strErrorResource = "ValidateError_PasswordDuplicated"
                Else
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                    strErrorResource = "ValidateError_TrackNameDuplicated"
                End If

                Return False
            End If

            Return blnResult
        End Function


        ''' <summary>
        ''' Checks only entries flagged CreateData. Results land in each entry's EditFlag; the Boolean and
        ''' message from Validator are discarded.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAuthSetting As UserAuth.CAuthSetting, ByVal objSecurity As CSecurity, ByVal objTrackCollection As CTrackInfoCollection)
            ' Counts every entry, not only CreateData ones, so intItr always equals the entry's
            ' position in the collection. IsDuplicate needs that position to skip the entry
            ' itself.
            Dim intItr As Integer
            Dim strErrorResource As String = ""

            intItr = 0
            For Each objItem As CTrackInfo In objTrackCollection
                With objItem
                    If .EditFlag = CEnumDefine.EEditFlag.CreateData Then

                        If (objItem IsNot Nothing) Then
                            With objItem
                                ' Copying to a local, normalising it ByRef and assigning it back
                                ' means the change reaches the entry whether CTrackSetting is a
                                ' value or reference type.
                                Dim objTrackSetting As CTrackSetting = .TrackSetting
                                InitLimitValue(objTrackSetting)
                                .TrackSetting = objTrackSetting
                            End With
                        End If

                        ' Import checks cover only new entries, but IsDuplicate still compares
                        ' them against all entries, including ones loaded earlier.
                        Validator(objAuthSetting, objSecurity, objItem, intItr, objTrackCollection, strErrorResource)
                    End If
                    ' Sits outside the CreateData test so skipped entries still advance the index.
                    intItr += 1
                End With
            Next

        End Sub


        ''' <summary>
        ''' Revalidates every entry not flagged DeleteData and, when it passes, reclassifies it against
        ''' objOriginalTrackCollection. Deleted entries keep their flag, and failed ones keep the
        ''' OnError or Duplicate flag Validator set.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objAuthSetting As UserAuth.CAuthSetting, ByVal objSecurity As CSecurity, ByVal objTrackCollection As CTrackInfoCollection, ByVal objOriginalTrackCollection As CTrackInfoCollection)
            ' Used as both the loop counter and the index Validator passes to IsDuplicate, so an
            ' entry is never compared with itself.
            Dim intItr As Integer
            Dim strErrorResource As String = ""

            intItr = 0
            With objTrackCollection
                For intItr = 0 To .Count - 1
                    If (.Item(intItr) IsNot Nothing) Then
                        With .Item(intItr)
                            Dim objTrackSetting As CTrackSetting = .TrackSetting
                            ' Limits are normalised for every entry, deleted ones included, before
                            ' any validation runs.
                            InitLimitValue(objTrackSetting)
                            .TrackSetting = objTrackSetting
                        End With
                    End If

                    If .Item(intItr).EditFlag <> CEnumDefine.EEditFlag.DeleteData Then
                        ' A failed check leaves the flag Validator set. Only a passing entry is
                        ' reclassified against the original below.
                        If Validator(objAuthSetting, objSecurity, .Item(intItr), intItr, objTrackCollection, strErrorResource) Then
                            ' Classification is positional. An entry is compared with the original
                            ' at the same index, and any index past the original's end counts as
                            ' CreateData. With 5 original entries, indexes 5 and up become CreateData even if
                            ' they match an existing entry, and shifting entries changes which
                            ' original each one is compared with.
                            If intItr > objOriginalTrackCollection.Count - 1 Then
                                .Item(intItr).EditFlag = CEnumDefine.EEditFlag.CreateData
                            ' Relies on CTrackInfo.Equals to decide whether an unchanged entry
                            ' needs no write. Any field it compares turns a difference into
                            ' UpdateData.
                            ElseIf .Item(intItr).Equals(objOriginalTrackCollection.Item(intItr)) Then
                                .Item(intItr).EditFlag = CEnumDefine.EEditFlag.NoEditData
                            Else
                                .Item(intItr).EditFlag = CEnumDefine.EEditFlag.UpdateData
                            End If
                        End If
                    End If
                Next
            End With

        End Sub

#End Region

        ''' <summary>
        ''' Linear scan that stops at the first clash. In password mode it compares passwords and
        ''' otherwise names, and an entry whose key is empty never counts as a clash. Passing -1 as
        ''' intListIndex compares against every entry, which GetPasteEnableData uses to check
        ''' entries that are not yet in the collection.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objTrackInfo As CTrackInfo, ByVal intListIndex As Integer, ByVal objTrackDataCollection As CTrackInfoCollection, ByVal strTrackType As String) As Boolean
            Dim blnResult As Boolean = False

            With objTrackDataCollection
                Dim intItr As Integer
                For intItr = 0 To .Count - 1
                    With .Item(intItr)
                        If intItr <> intListIndex Then
                            If strTrackType = "Password" Then
                                ' Empty passwords are skipped, so several entries with no password
                                ' never clash. With passwords "abc", "", "abc" and intListIndex 0,
                                ' index 2 matches and the result is True.
                                If .TrackSetting.TrackPassword = "" OrElse .TrackSetting.TrackPassword <> objTrackInfo.TrackSetting.TrackPassword Then
                                    Continue For
                                End If
                                blnResult = True
                                Exit For
                            Else
                                ' Mirrors the password test for names. An empty name on the other
                                ' entry is ignored, and any non-empty equal name is a duplicate.
                                If .TrackSetting.TrackName <> "" AndAlso .TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                    blnResult = True
                                    Exit For
                                End If
                            End If
                        End If
                    End With
                Next
            End With

            Return blnResult
        End Function

#Region "Method"

        ''' <summary>
        ''' Fills four counts in one pass. Max comes from GetMaxCount, and entries and errors are
        ''' tallied from each entry's IsEntry and IsError. Empty is what remains: with max 800, 300
        ''' entries and 5 errors it is 800 - 305 = 495.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, ByRef intMaxCount As Integer, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            intMaxCount = GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objItem As CTrackInfo In objAuthentication.TrackCollection
                With objItem
                    If .IsEntry = True Then intEntryCount += 1
                    If .IsError = True Then intErrorCount += 1
                End With
            Next

            ' Counts are taken as they stand. An item reporting both IsEntry and IsError is
            ' subtracted twice.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub


        ''' <summary>
        ''' Capacity for track entries depends on both modes. If both are "None", or only tracking
        ''' is "None", it is 0. If only authentication is "None", the full MaxEntry is available.
        ''' Otherwise the slots assigned to authenticated users are removed first: MaxEntry 1000
        ''' with 200 assigned users gives 800.
        ''' </summary>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
            Dim intMaxCount As Integer = 0
            Dim intMaxUser As Integer
            Dim intMaxTrack As Integer

            With objAuthentication.AuthSetting
                If (.AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None") Then
                    intMaxCount = 0
                Else
                    If .AuthMode.AuthType = "None" Then
                        intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
                    ElseIf .TrackMode.TrackType = "None" Then
                        intMaxCount = 0
                    Else
                        intMaxUser = CInt(.AuthMode.AssignedAuthUser)
                        intMaxTrack = CInt(objAuthentication.AuthCapability.MaxEntry)

                        intMaxCount = intMaxTrack - intMaxUser
                    End If
                End If
            End With

            Return intMaxCount
        End Function


        ''' <summary>
        ''' Thin pass-through so callers can use CTrack alone. The edit state itself is worked out
        ''' by the collection.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsEdited
        End Function


        ''' <summary>
        ''' Pass-through to the collection's own error state, matching IsEdited.
        ''' </summary>
        Public Shared Function IsError(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsError
        End Function
#End Region
        ''' <summary>
        ''' 認証情報を最大数まで登録する
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <returns>登録された認証情報数</returns>
        ''' <remarks></remarks>
        Public Shared Function AuthTrack(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal objToData As CTrackInfoCollection, ByVal blnDoEnableInit As Boolean) As Integer

            ' Converts each older-version entry into a fresh entry flagged CreateData and appends it to
            ' objToData. Every source entry is added, so the returned count always equals
            ' objFromData.Count.
            Dim intCnt As Integer = 0

            ' Each entry is converted by the V20-to-V23 converter into the new entry's own
            ' TrackSetting, so the source objects are never added to objToData.
            For intItr As Integer = 0 To objFromData.Count - 1
                Dim objNewTrackInfo As New CTrackInfo With
                {
                    .EditFlag = CEnumDefine.EEditFlag.CreateData
                    }
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(objFromData(intItr).TrackSetting, objNewTrackInfo.TrackSetting)

                ' When requested, colour print, B/W print and colour send are switched on after
                ' conversion, overriding whatever the source had.
                If (blnDoEnableInit = True) Then
                    With objNewTrackInfo.TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                End If


                objToData.Add(objNewTrackInfo)
                intCnt += 1
            Next
            Return intCnt

        End Function

        ''' <summary>
        ''' Unlike the older-version overload, this one moves the source instances themselves. It
        ''' changes their EditFlag, permissions and counters and adds the same objects to objToData,
        ''' so both collections then share them. The returned count equals objFromData.Count.
        ''' </summary>
        Public Shared Function AuthTrack(ByVal objFromData As CTrackInfoCollection, _
                                    ByVal objToData As CTrackInfoCollection, ByVal blnDoEnableInit As Boolean) As Integer

            Dim intCnt As Integer = 0

            For intItr As Integer = 0 To objFromData.Count - 1
                '' データ作成
                objFromData(intItr).EditFlag = CEnumDefine.EEditFlag.CreateData

                If (blnDoEnableInit = True) Then
                    With objFromData(intItr).TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                End If


                ' Counters are reset so transferred entries start from default usage rather than
                ' the totals they carried.
                objFromData(intItr).TrackCounter.SetDefault()
                objToData.Add(objFromData(intItr))

                intCnt += 1
            Next
            Return intCnt

        End Function

        ''' <summary>
        ''' Convenience wrapper over DataCount that returns only the empty-slot figure and discards
        ''' the other three counts.
        ''' </summary>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer
            Dim intEmptyCount As Integer = 0, intEntryCount As Integer = 0, intErrorCount As Integer = 0, intMaxCount As Integer = 0

            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

#Region "ユーザーリストカラム作成メソッド"

        Public Shared Function CreateListColumns( _
            ByVal isTrackTypePassword As Boolean) As Plugin.R1Ph30Plugin.MainControl.CListView.CListColumnCollection

            ' Columns are added in display order: status, then password and name or name alone,
            ' then the function-limit header, the three permission columns and the three limit
            ' columns.
            Dim objReturnValue As New MainControl.CListView.CListColumnCollection

            With objReturnValue
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                'トラックタイプによってパスワードを表示
                If isTrackTypePassword = True Then
                    ' In password mode the password column comes before the name column, and the
                    ' name column uses the "ListColumn_TrackInfo" heading instead of
                    ' "ListColumn_TrackName".
                    .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_PASSWORD, Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, HorizontalAlignment.Left, True))
                    .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, HorizontalAlignment.Left, True))
                Else
                    .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackName", "", ""), 90, HorizontalAlignment.Left, True))
                End If
                ' Width -2 is passed here, where the other columns pass a fixed 65 or 90.
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                ' The three permission columns are centred and built with False as the last
                ' argument, unlike the text and limit columns.
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_ENABLED_COLOR_PRINT, Library.CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_ENABLED_BW_PRINT, Library.CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_ENABLED_COLOR_SEND, Library.CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))
                ' Limit columns are right-aligned, which suits their numeric values.
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Right, True))

            End With

            Return objReturnValue
        End Function

        Public Shared Sub ResetListColumns( _
            ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
            ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes both items and columns, so the view must be refilled
                ' after the columns are rebuilt.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    ' Each column adds itself to the view's header collection, keeping the order
                    ' of the collection.
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

#End Region

        ''' <summary>
        ''' The password rule is enforced only when the security level is high or password agreement
        ''' is on. Otherwise any password, including an empty one, passes.
        ''' </summary>
        Public Shared Function SecurityValidator(ByVal objTrackInfo As CTrackInfo, ByVal objSecurity As CSecurity) As Boolean
            '-----------------------------------------------------
            'パスワード合意書対応
            '-----------------------------------------------------
            If (objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement) Then
                Dim strPassword As String = objTrackInfo.TrackSetting.TrackPassword

                If PasswordAgreementOk(strPassword) = False Then
                    Return False
                End If
            End If
            Return True
        End Function

        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            ' A missing password fails outright instead of being treated as empty.
            If (_Password Is Nothing) Then Return False

            ' Needs at least eight characters: "abc1234" (7) fails, "abc12345" (8) goes on to the
            ' next test.
            If (_Password.Length() < 8) Then Return False

            Dim firstChar As Char = _Password(0)
            ' Rejects a password made of a single repeated character by building a string of the
            ' first character at full length and comparing. "aaaaaaaa" fails, "aaaaaaab" passes.
            If (_Password.Equals(New String(firstChar, _Password.Length()))) Then Return False

            Return True
        End Function

#Region "トラック情報ペースト対応"
        '================================================================================
        'Name       :GetPasteEnableData
        'Overview   :ペースト可能データの取得
        '            クリップ情報内の同じタイプ(NameorPassword)のデータに重複がないこと
        '            ペースト先に同じタイプの重複がないこと
        'FullPath   :
        'Attribute  :
        'Return     :   CTrackInfoCollection
        'Arguments  :   クリップトラックコレクション, 自分デバイス情報
        'History    :
        'Notes      :
        '================================================================================
        Public Shared Function GetPasteEnableData( _
                                        ByVal objClipDeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                        ByVal objClipTrackCollection As CTrackInfoCollection, _
                                        ByVal objMyDeviceInfo As DataObjectV23.CDevice, _
                                        ByVal objMyDeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CTrackInfoCollection


            ' Each clipboard entry is checked only against the target device's existing list,
            ' using that device's track type to choose name or password comparison.
            Dim objPasteEnable As New CTrackInfoCollection
            For Each objItem As CTrackInfo In objClipTrackCollection
                If Not (IsDuplicate(objItem, -1, _
                            objMyDeviceInfo.DeviceData.Authentication.TrackCollection, _
                            objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType)) Then

                    ' The entry is copied first, so normalising limits below changes only the copy
                    ' and not the clipboard data.
                    Dim objPasteItem As CTrackInfo = PasteItem(objItem)

                    With objPasteItem
                        Dim objTrackSetting As CTrackSetting = .TrackSetting
                        InitLimitValue(objTrackSetting)
                        .TrackSetting = objTrackSetting
                    End With


                    If Not (objPasteItem Is Nothing) Then
                        objPasteEnable.Add(objPasteItem)
                    End If
                End If
            Next

            Return objPasteEnable

        End Function


        '================================================================================
        'Name       :PasteItem
        'Overview   :１レコード分のペースト共通処理
        'FullPath   :
        'Attribute  :
        'Return     :   CTrackInfo
        'Arguments  :   CTrackInfo
        'History    :
        'Notes      :ペースト対象のインスタンスが設定ファイルに反映され
        '           :ないよう、シャロウコピーではなくコンテンツコピーを
        '           :行うこと
        '================================================================================
        Private Shared Function PasteItem(ByVal objClipTrackInfo As CTrackInfo) As CTrackInfo
            ' Builds a new instance instead of reusing the clip entry, so later edits to the
            ' pasted row cannot reach the source.
            Dim objPasteTrackInfo As New CTrackInfo

            With objPasteTrackInfo
                ' Copy() gives the new entry its own settings object rather than a shared
                ' reference.
                .TrackSetting = objClipTrackInfo.TrackSetting.Copy()
                With .TrackCounter
                    ' Only TrackID and TrackType are carried over. Every other counter field keeps
                    ' the value of a freshly created CTrackInfo.
                    .TrackID = objClipTrackInfo.TrackCounter.TrackID

                    .TrackType = objClipTrackInfo.TrackCounter.TrackType
                End With
                ' EditFlag and the counter-clear request are kept as they were in the clip, not
                ' reset to CreateData.
                .EditFlag = objClipTrackInfo.EditFlag
                .IsExecuteCounterClear = objClipTrackInfo.IsExecuteCounterClear

            End With

            Return objPasteTrackInfo

        End Function

#End Region
        ''' <summary>
        ''' Limits are strings, and a limit whose switch is off is forced to "0". The stored value
        ''' then does not depend on a number left over from before the limit was disabled.
        ''' </summary>
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As Parameter.CTrackSetting)
            With objTrackSetting
                ' Each of total, colour and B/W is handled on its own: turning off only the colour
                ' limit clears only the colour value.
                If Not .TotalPrint.IsLimitOn Then .TotalPrint.Limit = "0"
                If Not .ColorPrint.IsLimitOn Then .ColorPrint.Limit = "0"
                If Not .BwPrint.IsLimitOn Then .BwPrint.Limit = "0"
            End With
        End Sub

        ''' <summary>
        ''' Replaces any limit text that IsNumeric rejects with "0", regardless of the IsLimitOn
        ''' switches. Unlike InitLimitValue it leaves valid numbers alone even when the limit is
        ''' off.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objTruck As CTrackInfoCollection)
            For Each objItem As CTrackInfo In objTruck
                ' The first Nothing entry ends the whole pass, so entries after it are not
                ' normalised.
                If (objItem Is Nothing) Then Exit Sub
                With objItem.TrackSetting
                    ' IsNumeric accepts more than plain digits, such as signed or decimal text, so
                    ' those values are kept as they are.
                    If (IsNumeric(.TotalPrint.Limit) = False) Then
                        .TotalPrint.Limit = "0"
                    End If

                    If (IsNumeric(.ColorPrint.Limit) = False) Then
                        .ColorPrint.Limit = "0"
                    End If

                    If (IsNumeric(.BwPrint.Limit) = False) Then
                        .BwPrint.Limit = "0"
                    End If
                End With
            Next
        End Sub

    End Class
End Namespace
