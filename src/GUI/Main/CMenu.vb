' Decides which File and Edit menu items of the device view are enabled, based on the selected
' function-tree node type and on counts taken from the device data. SetMenuEnabled switches both
' top menus on and then runs the File and Edit setters. The File setter lets
' SetImportExportMenuEnabled write every import and export sub-item first, then enables the Import
' and Export parents by ORing those sub-items. The Edit setter keeps the form's SetButtonsEnabled
' state for list nodes, forces chosen items off, and sets the limit, counter, auth and address
' submenus through their own helpers.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace GUI.Main

''' <summary>各メニューの表示をコントロールする</summary>
Public Class CMenu

#Region " メソッド "

    ''' <summary>
    ''' メニューの可用性を設定します。
    ''' </summary>
    ''' <param name="frmDeviceView">デバイス画面</param>
    ''' <param name="objCurrentFunction">選択されているツリー系統</param>
    ''' <param name="objDeviceData">デバイスデータ</param>
    Public Shared Function SetMenuEnabled( _
            ByVal frmDeviceView As FDeviceView _
            , ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType _
            , ByVal objDeviceData As CDeviceData) As Boolean

        ' Both top-level menus stay enabled for every node; only their sub-items vary. Each call
        ' rewrites the sub-item states for the node passed in.
        frmDeviceView.mnuFile.Enabled = True

        frmDeviceView.mnuEdit.Enabled = True
        ' The Boolean results of both setters are not read here. Their work is done through the
        ' menu items they write.
        SetFileMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData)
        SetEditMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData)

    End Function

    ''' <summary>
    ''' ファイル以下のメニュー項目の有効/無効を設定する
    ''' </summary>
    Private Shared Function SetFileMenuEnabled(ByVal frmDeviceView As FDeviceView _
        , ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType _
        , ByVal objDeviceData As CDeviceData) As Boolean

        ' Both flags are filled ByRef by SetImportExportMenuEnabled. Each is True when at least
        ' one of its sub-items ended up enabled.
        Dim blnImportEnabled As Boolean
        Dim blnExportEnabled As Boolean

        ' This must run before the Import and Export parents are assigned, because their flags are
        ' derived from the sub-item states this call writes.
        SetImportExportMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, blnImportEnabled, blnExportEnabled)

        With frmDeviceView

            ' Load-from-device and Close do not depend on the node or the data counts.
            .mnuLoadFromDevice.Enabled = True

            .mnuFileImport.Enabled = blnImportEnabled
            .mnuFileExport.Enabled = blnExportEnabled

            .mnuFileClose.Enabled = True


            ' mnuWriteToDevice is read here but set elsewhere. Because Load-from-device and Close
            ' were just set True, this expression is always True.
            Return .mnuLoadFromDevice.Enabled Or _
                    .mnuWriteToDevice.Enabled Or _
                    .mnuFileImport.Enabled Or _
                    .mnuFileExport.Enabled Or _
                    .mnuFileClose.Enabled

        End With


    End Function

    ''' <summary>
    ''' 編集メニューの有効/無効を設定する。
    ''' </summary>
    ''' <param name="frmDeviceView">デバイス画面</param>
    ''' <param name="objCurrentFunction">選択されているツリーノードのタグ</param>
    ''' <param name="objDeviceData">デバイスデータ</param>
    Private Shared Function SetEditMenuEnabled(ByVal frmDeviceView As FDeviceView _
                                               , ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType _
                                               , ByVal objDeviceData As CDeviceData) As Boolean
        ' For list-type nodes, SetButtonsEnabled on the form runs first and the False assignments
        ' follow it. That order lets them override whatever state it leaves on those items.
        With frmDeviceView

            ' Each listed node type switches off only the items that do not apply to it. Items not
            ' named in a branch keep the state SetButtonsEnabled gave them.
            Select Case objCurrentFunction

                ' For account and user lists, Add, Modify, Remove, column setting, Copy and Paste
                ' keep the SetButtonsEnabled state. Search and Set Default are always off.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                    '宛先

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressProgramType

                    ' Speed dial, group and program lists keep Modify, Remove, Copy, Paste and
                    ' Search from SetButtonsEnabled. Adding, column setting and Set Default are
                    ' off.
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTextType

                    ' Title and text nodes differ from prefix/suffix only in Set Default, which is
                    ' left as SetButtonsEnabled sets it.
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False

                ' Prefix/suffix keeps only Modify and Remove from the SetButtonsEnabled state.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType

                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                ' Any other node, including the auth and address root nodes, skips
                ' SetButtonsEnabled and has all eight edit items off.
                Case Else
                    .mnuEditAdd.Enabled = False
                    .mnuEditModify.Enabled = False
                    .mnuEditRemove.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False
            End Select

            'リミット設定
            .mnuSettingLimit.Enabled = SetLimitSettingEnabled(frmDeviceView, objCurrentFunction)

            'カウンタクリア
            .mnuClearCounter.Enabled = SetCounterClearEnabled(frmDeviceView, objCurrentFunction)

            '認証設定
            .mnuAuthSetting.Enabled = SetAuthSettingEnabled(frmDeviceView, objCurrentFunction, objDeviceData)

            '宛先設定をクリア
            .mnuAbbrSetting.Enabled = SetAbbrSettingEnabled(frmDeviceView, objCurrentFunction)

        End With

        ' True when any of the eight edit items is on, so it is always False for the Case Else
        ' nodes. The limit, counter, auth and address submenus do not count toward it.
        Return (frmDeviceView.mnuEditAdd.Enabled Or _
                frmDeviceView.mnuEditModify.Enabled Or _
                frmDeviceView.mnuEditRemove.Enabled Or _
                frmDeviceView.mnuListColumnSetting.Enabled Or _
                frmDeviceView.mnuEditCopy.Enabled Or _
                frmDeviceView.mnuEditPaste.Enabled Or _
                frmDeviceView.mnuEditSearch.Enabled Or _
                frmDeviceView.mnuEditSetDefault.Enabled)

    End Function

    ''' <summary>
    ''' インポートメニュー、及びエクスポートメニューの有効/無効をセットする関数
    ''' </summary>
    ''' <param name="frmDeviceView">デバイス画面</param>
    ''' <param name="objCurrentFunction">選択されているツリーノードのタグ</param>
    ''' <param name="objDeviceData">デバイスデータ</param>
    ''' <param name="blnImportEnabled">インポートEnabledのフラグ</param>
    ''' <param name="blnExportEnabled">エクスポートEnabledのフラグ</param>
    Private Shared Sub SetImportExportMenuEnabled(ByVal frmDeviceView As FDeviceView _
                                                  , ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType _
                                                  , ByVal objDeviceData As CDeviceData _
                                                  , ByRef blnImportEnabled As Boolean _
                                                  , ByRef blnExportEnabled As Boolean)

        ' インポートエクスポートのEnabledのフラグを初期
        Dim blnFileImportEnabled As Boolean = False
        ' Only the account branch fills this separate LDAP flag. The user branch reuses the
        ' file-import flag for LDAP import.
        Dim blnFileLDAPImportEnabled As Boolean = False
        Dim blnFileExportEnabled As Boolean = False

        ' Every branch writes all eight import and export sub-items. No state from a previously
        ' selected node survives.
        With frmDeviceView

            Select Case objCurrentFunction

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType

                    ' For accounts, file import needs a free account slot. LDAP import and
                    ' read-from-device share the stricter LDAP flag.
                    EnabledTrackImport(frmDeviceView, objDeviceData, blnFileImportEnabled, _
                                       blnFileExportEnabled, blnFileLDAPImportEnabled)

                    ' ファイル－インポート
                    .mnuFileImportFromFile.Enabled = blnFileImportEnabled
                    ' ファイル－ＬＤＡＰからインポート
                    .mnuFileImportFromLDAP.Enabled = blnFileLDAPImportEnabled
                    ' ファイル－本体から読込む
                    .mnuFileImportFromDevice.Enabled = blnFileLDAPImportEnabled
                    ' ファイル－一括インポート
                    .mnuFileImportFromFileAll.Enabled = False

                    ' ファイル－エクスポート
                    .mnuFileExportTrack.Enabled = blnFileExportEnabled
                    ' Track export is the only export that can depend on data for accounts. The
                    ' user and address exports are off.
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    ' Track export needs at least one registered account. User and address exports
                    ' never apply to this node.
                    .mnuFileExportAll.Enabled = True

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType

                    ' For users, LDAP import shares the file-import flag, so both need at least
                    ' one free user slot. Reading from the device is not offered.
                    EnabledUserImport(objDeviceData, blnFileImportEnabled, blnFileExportEnabled)

                    ' ファイル－インポート
                    .mnuFileImportFromFile.Enabled = blnFileImportEnabled
                    ' ファイル－ＬＤＡＰからインポート
                    .mnuFileImportFromLDAP.Enabled = blnFileImportEnabled
                    ' ファイル－本体から読込む
                    .mnuFileImportFromDevice.Enabled = False
                    ' ファイル－一括インポート
                    .mnuFileImportFromFileAll.Enabled = False

                    ' ファイル－エクスポート
                    .mnuFileExportTrack.Enabled = False
                    ' User export is enabled only when EnabledUserImport found at least one
                    ' registered user.
                    .mnuFileExportUser.Enabled = blnFileExportEnabled
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = True
                ' The address root consults no counts. Only bulk import and export-all are on.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressRootType

                    ' ファイル－インポート
                    .mnuFileImportFromFile.Enabled = False
                    ' ファイル－ＬＤＡＰからインポート
                    .mnuFileImportFromLDAP.Enabled = False
                    ' ファイル－本体から読込む
                    .mnuFileImportFromDevice.Enabled = False
                    ' ファイル－一括インポート
                    .mnuFileImportFromFileAll.Enabled = True

                    ' ファイル－エクスポート
                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = True

                ' Speed dial keeps bulk import on even when no slot is free. Only the three
                ' single-list imports follow the free-slot count.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType

                    ' Speed dial is the only address list whose file, LDAP and device imports
                    ' depend on its data. All three need a free slot, and address export
                    ' needs a registered entry.
                    EnabledAbbrImport(objDeviceData, blnFileImportEnabled, blnFileExportEnabled)

                    ' ファイル－インポート
                    .mnuFileImportFromFile.Enabled = blnFileImportEnabled
                    ' ファイル－ＬＤＡＰからインポート
                    .mnuFileImportFromLDAP.Enabled = blnFileImportEnabled
                    ' ファイル－本体から読込む
                    .mnuFileImportFromDevice.Enabled = blnFileImportEnabled
                    ' ファイル－一括インポート
                    .mnuFileImportFromFileAll.Enabled = True


                    ' ファイル－エクスポート
                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = blnFileExportEnabled
                    .mnuFileExportAll.Enabled = True

                ' Group lists consult no counts and get the same item states as the address root.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressGroupType

                    ' ファイル－インポート
                    .mnuFileImportFromFile.Enabled = False
                    ' ファイル－ＬＤＡＰからインポート
                    .mnuFileImportFromLDAP.Enabled = False
                    ' ファイル－本体から読込む
                    .mnuFileImportFromDevice.Enabled = False
                    ' ファイル－一括インポート
                    .mnuFileImportFromFileAll.Enabled = True


                    ' ファイル－エクスポート
                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = True

                ' Program lists also consult no counts and match the address root and group
                ' states.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressProgramType


                    ' ファイル－インポート
                    .mnuFileImportFromFile.Enabled = False
                    ' ファイル－ＬＤＡＰからインポート
                    .mnuFileImportFromLDAP.Enabled = False
                    ' ファイル－本体から読込む
                    .mnuFileImportFromDevice.Enabled = False
                    ' ファイル－一括インポート
                    .mnuFileImportFromFileAll.Enabled = True

                    ' ファイル－エクスポート
                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = True

                ' This covers the auth root and the title, text and prefix/suffix address nodes.
                ' None of them gets any import.
                Case Else

                    ' ファイル－インポート
                    .mnuFileImportFromFile.Enabled = False
                    ' ファイル－ＬＤＡＰからインポート
                    .mnuFileImportFromLDAP.Enabled = False
                    ' ファイル－本体から読込む
                    .mnuFileImportFromDevice.Enabled = False
                    ' ファイル－一括インポート
                    .mnuFileImportFromFileAll.Enabled = False

                    ' ファイル－エクスポート
                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    ' This item is on in every branch, so the export flag below is always True.
                    ' The import flag is False only when all four import items are off. That
                    ' happens for Case Else, and for accounts or users with no free slot.
                    .mnuFileExportAll.Enabled = True


            End Select

            ' インポートのメニューのEnabledのフラグが設定
            blnImportEnabled = (.mnuFileImportFromFile.Enabled _
                   Or .mnuFileImportFromLDAP.Enabled _
                   Or .mnuFileImportFromDevice.Enabled _
                   Or .mnuFileImportFromFileAll.Enabled)

            ' エクスポートのメニューのEnabledのフラグが設定
            blnExportEnabled = (.mnuFileExportTrack.Enabled _
                   Or .mnuFileExportUser.Enabled _
                   Or .mnuFileExportAddress.Enabled _
                   Or .mnuFileExportAll.Enabled)


        End With
    End Sub

    ''' <summary>
    ''' 認証の場合、ファイルインポート、ＬＤＡＰインポート、及びエクスポートのEnabledの設定用
    ''' </summary>
    ''' <param name="frmDeviceView">デバイス画面</param>
    ''' <param name="objDeviceData">デバイスデータ</param>
    ''' <param name="blnImport">インポートのEnabledのフラグ</param>
    ''' <param name="blnExport">エクスポートのEnabledのフラグ</param>
    ''' <param name="blnLDAPImport">ＬＤＡＰインポートのEnabledのフラグ</param>
    Private Shared Sub EnabledTrackImport(ByVal frmDeviceView As FDeviceView, _
                                          ByVal objDeviceData As CDeviceData, _
                                          ByRef blnImport As Boolean, _
                                          ByRef blnExport As Boolean, _
                                          ByRef blnLDAPImport As Boolean)
        ' 未編集個数,編集個数,エラー個数を計算する
        Dim iEmpty As Integer, iEdited As Integer, iError As Integer, iAllCount As Integer
        ' Import is offered only when some account slot is free, and export only when some account
        ' is registered (iEdited holds the registered count). For example, 2 free slots and 0
        ' registered gives import on and export off.
        Call Utility.CTrack.DataCount(objDeviceData.Authentication, iAllCount, iEdited, iEmpty, iError)

        ' ファイルインポート、及びエクスポートのEnabledのフラグ設定

        If iEmpty > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If
        ' The registered count alone decides export. Export stays on even when no slot is free, as
        ' long as something is registered.
        If iEdited > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If

        'ＬＤＡＰインポート
        If blnImport = True Then
            ' LDAP import is decided only after blnImport is set, and only for non-password track
            ' types. With no free slot it stays off.
            blnLDAPImport = Not frmDeviceView.IsTrackTypePassword 'パスワードでなければweb認証
        Else
            blnLDAPImport = False
        End If

    End Sub

    ''' <summary>
    ''' ユーザの場合、ファイルインポート、及びエクスポートのEnabledの設定用
    ''' </summary>
    ''' <param name="objDeviceData">デバイスデータ</param>
    ''' <param name="blnImport">インポートのEnabledのフラグ</param>
    ''' <param name="blnExport">エクスポートのEnabledのフラグ</param>
    Private Shared Sub EnabledUserImport(ByVal objDeviceData As CDeviceData, _
                                         ByRef blnImport As Boolean, _
                                         ByRef blnExport As Boolean)
        ' 未編集個数,編集個数,エラー個数を計算する
        Dim iEmpty As Integer, iEdited As Integer, iError As Integer, iAllCount As Integer
        ' Counts are taken from the Authentication object with the same argument order as
        ' CTrack.DataCount. For example, 0 free and 3 registered turns both file and LDAP import
        ' off in the user branch, while user export stays on.
        Call Utility.CUser.DataCount(objDeviceData.Authentication, iAllCount, iEdited, iEmpty, iError)

        ' ファイルインポート、及びエクスポートのEnabledのフラグ設定

        If iEmpty > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If
        If iEdited > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If

    End Sub

    ''' <summary>
    ''' 短縮の場合、ファイルインポート、及びエクスポートのEnabledの設定用
    ''' </summary>
    ''' <param name="objDeviceData">デバイスデータ</param>
    ''' <param name="blnImport">インポートのEnabledのフラグ</param>
    ''' <param name="blnExport">エクスポートのEnabledのフラグ</param>
    Private Shared Sub EnabledAbbrImport(ByVal objDeviceData As CDeviceData _
                                         , ByRef blnImport As Boolean _
                                         , ByRef blnExport As Boolean)
        ' 未編集個数,編集個数,エラー個数を計算する
        Dim intCount As Integer
        Dim iEdited As Integer, iError As Integer
        ' This DataCount has no maximum, unlike the CTrack and CUser versions: iEdited gets the
        ' registered count and intCount the free slots. It counts only the speed-dial collection.
        Call Utility.CAbbr.DataCount(objDeviceData.Address.AbbrCollection, iEdited, intCount, iError)

        ' ファイルインポート、及びエクスポートのEnabledのフラグ設定

        If intCount > 0 Then
            ' For example, a speed-dial list with 5 registered and 0 free entries turns off file,
            ' LDAP and device import but keeps address export on.
            blnImport = True
        Else
            blnImport = False
        End If
        If iEdited > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If

    End Sub


    ''' <summary>
    ''' リミット設定を設定する
    ''' </summary>
    Private Shared Function SetLimitSettingEnabled(ByVal frmDeviceView As FDeviceView, _
                                                   ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType) As Boolean

        ' The two limit items are mutually exclusive. The account node enables the track limit and
        ' the user node the user limit.
        With frmDeviceView

            Select Case objCurrentFunction
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                    ' リミット設定　-　トラック認証に設定
                    .mnuSettingLimitTrack.Enabled = True
                    .mnuSettingLimitUser.Enabled = False

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                    .mnuSettingLimitTrack.Enabled = False
                    .mnuSettingLimitUser.Enabled = True

                ' Every other node has both limit items off, so the parent limit menu is enabled
                ' only on the account and user nodes.
                Case Else
                    .mnuSettingLimitTrack.Enabled = False
                    .mnuSettingLimitUser.Enabled = False

            End Select

            ' The result becomes the Enabled state of the parent limit menu in SetEditMenuEnabled.
            Return .mnuSettingLimitTrack.Enabled Or _
                    .mnuSettingLimitUser.Enabled

        End With
    End Function

    ''' <summary>
    ''' カウンタクリアメニューの活性状態を設定する
    ''' </summary>
    ''' <param name="frmDeviceView">デバイス画面</param>
    ''' <param name="objCurrentFunction">表示している項目</param>
    ''' <returns>カウンタクリアメニューのEnable</returns>
    Private Shared Function SetCounterClearEnabled(ByVal frmDeviceView As FDeviceView, _
                                                   ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType) As Boolean

        ' This follows the same account/user split as the limit items. Counter clearing is per
        ' track on the account node and per user on the user node.
        With frmDeviceView

            Select Case objCurrentFunction
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType
                    ' カウンタークリア　トラック認証単位
                    .mnuClearCounterTrack.Enabled = True
                    .mnuClearCounterUser.Enabled = False

                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType
                    ' カウンタークリア　ユーザ認証単位
                    .mnuClearCounterTrack.Enabled = False
                    .mnuClearCounterUser.Enabled = True

                Case Else
                    .mnuClearCounterTrack.Enabled = False
                    .mnuClearCounterUser.Enabled = False

            End Select

            ' The result becomes the Enabled state of the parent counter-clear menu, which is on
            ' only for the account and user nodes.
            Return .mnuClearCounterTrack.Enabled Or _
                    .mnuClearCounterUser.Enabled

        End With

    End Function

    ''' <summary>
    ''' 認証設定の設定を設定する
    ''' </summary>
    Private Shared Function SetAuthSettingEnabled(ByVal frmDeviceView As FDeviceView, _
                                                  ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType, _
                                                  ByVal objDeviceData As CDeviceData) As Boolean

        ' The auth-mode change item is offered only when nothing in authentication has pending
        ' edits or errors.
        Dim blnAuthModeChangeEnabled As Boolean
        ' The auth setting, track collection and user collection must all be neither edited nor in
        ' error. Or does not short-circuit, so all six checks run whatever node is selected.
        Dim blnAuth As Boolean = Not (Utility.CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) Or _
                                Utility.CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) Or _
                                Utility.CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Or _
                                Utility.CTrack.IsError(objDeviceData.Authentication.TrackCollection) Or _
                                Utility.CUser.IsEdited(objDeviceData.Authentication.UserCollection) Or _
                                Utility.CUser.IsError(objDeviceData.Authentication.UserCollection))

        blnAuthModeChangeEnabled = blnAuth

        Dim blnCounterDivision As Boolean
        ' Counter-division change additionally requires IsUserAuthAndTrack. For example, one
        ' edited track entry makes blnAuth False, which turns off both items even on the auth
        ' root.
        blnCounterDivision = blnAuthModeChangeEnabled And Utility.CAuthSetting.IsUserAuthAndTrack(objDeviceData.Authentication.AuthSetting)


        With frmDeviceView

            Select Case objCurrentFunction
                ' The auth root is the only node on which either auth-setting item can be enabled.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthRootType

                    ' 認証モード変更 - 活性設定
                    .mnuAuthModeChange.Enabled = blnAuthModeChangeEnabled

                    ' カウンタ集計単位変更  - 活性設定
                    .mnuAuthCounterDivisionChange.Enabled = blnCounterDivision

                ' The account, user and Case Else branches all turn both auth items off.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthAccountType

                    ' 認証モード変更 - 活性設定
                    .mnuAuthModeChange.Enabled = False

                    ' カウンタ集計単位変更  - 活性設定
                    .mnuAuthCounterDivisionChange.Enabled = False


                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AuthUserType

                    ' 認証モード変更 - 活性設定
                    .mnuAuthModeChange.Enabled = False

                    ' カウンタ集計単位変更  - 活性設定
                    .mnuAuthCounterDivisionChange.Enabled = False

                Case Else

                    ' 認証モード変更 - 活性設定
                    .mnuAuthModeChange.Enabled = False

                    ' カウンタ集計単位変更  - 活性設定
                    .mnuAuthCounterDivisionChange.Enabled = False

            End Select

            ' The result becomes the Enabled state of the parent auth-setting menu. It is True
            ' only on the auth root with no edits or errors pending.
            Return .mnuAuthModeChange.Enabled Or _
                   .mnuAuthCounterDivisionChange.Enabled

        End With

    End Function

    ''' <summary>
    ''' アドレス帳項目を設定する
    ''' </summary>
    Private Shared Function SetAbbrSettingEnabled(ByVal frmDeviceView As FDeviceView, _
                                               ByVal objCurrentFunction As CR1Ph30PluginTypes.FunctionTreeNodeType) As Boolean

        ' Address-setting clear does not depend on data counts, only on the node type.
        With frmDeviceView

            Select Case objCurrentFunction

                ' All seven address node types, including the address root, enable the clear item.
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AddressRootType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressProgramType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressTextType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType

                    ' 宛先設定クリア  - 活性設定
                    .mnuAddressSettingClear.Enabled = True

                ' Auth nodes and any other node turn the clear item off.
                Case Else

                    ' 宛先設定クリア  - 活性設定
                    .mnuAddressSettingClear.Enabled = False

            End Select

            ' The result becomes the Enabled state of the parent address-setting menu in
            ' SetEditMenuEnabled.
            Return .mnuAddressSettingClear.Enabled

        End With

    End Function

#End Region

End Class

End Namespace
