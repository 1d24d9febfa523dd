' Validates one abbreviated-address entry from a device data object against a matching definition
' object, item by item, calling chkDefineItem on each pair of value and rule. The single shared
' method Valid walks the fields in a fixed order: first the base items, then the send
' configuration, then only the address fields that the send mode selects, and last the fax or Ifax
' settings when the send mode calls for them. At the first item that fails, it stores a constant
' naming that item in the shared Validater.ErrorItem_ABBR and returns False. If nothing fails, it
' returns True. The FTP password rule is changed in the definition object only for the length of
' its own check and is then put back.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check

Namespace Define.Valid.Address

    ''' <summary>
    ''' Keeps no state of its own. Everything it uses comes in through the arguments of Valid, and
    ''' the only outside state it touches is the shared Validater field it writes when an item
    ''' fails.
    ''' </summary>
    Public Class Abbr

        Inherits CommonCheck

        ''' <summary>
        ''' objCheckObject supplies the values to test, and objDefObject supplies the rule for each
        ''' item of the same name, so the two object trees are walked in parallel. The function
        ''' returns False at the first chkDefineItem call that returns False and leaves the later
        ''' items unchecked, so one call reports at most one error item. On a True result
        ''' ErrorItem_ABBR is not written here and keeps whatever value it held before, so it means
        ''' something only after a False result.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV23.Device.Address.CAbbr _
                                  , ByVal objDefObject As Define.Objects.Address.CAbbr) As Boolean

            ' The With covers only objCheckObject, so every definition item is written out in full
            ' from objDefObject. The inner With blocks below narrow the leading dot to deeper
            ' parts of the checked object only, never of the definition.
            With objCheckObject

                '番号
                If chkDefineItem(.AbbrNo, objDefObject.AbbrNo) = False Then
                    ' Each failure path stores a constant naming the failed item before it
                    ' returns, so callers can tell which field was rejected. The same pattern
                    ' repeats for every item below.
                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.AbbrNo
                    Return (False)
                End If

                '名称
                If chkDefineItem(.Name, objDefObject.Name) = False Then
                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.Name
                    Return (False)
                End If

                '検索キー
                If chkDefineItem(.SearchKey, objDefObject.SearchKey) = False Then
                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SearchKey
                    Return (False)
                End If

                'よく使う機能
                If chkDefineItem(.WellUse, objDefObject.WellUse) = False Then
                    ' WellUse is the last of the four base items, which are checked for every
                    ' entry whatever its send mode.
                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.WellUse
                    Return (False)
                End If

                ' The send settings are checked before any fax setting, so a failure anywhere in
                ' this block returns before the fax section is reached.
                With .SendConfiguration
                    '送信グループ
                    If chkDefineItem(.SendGroup, objDefObject.SendConfiguration.SendGroup) = False Then
                        ' The send group is checked before the notification settings that sit
                        ' inside the same SendConfiguration object.
                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_SendGroup
                        Return (False)
                    End If

                    '送信ノーティフィケーション
                    With .NotificationMode
                        '新着情報
                        If chkDefineItem(.Notification, objDefObject.SendConfiguration.NotificationMode.Notification) = False Then
                            ' The notification item and its e-mail destination are checked for
                            ' every entry, independent of the address send mode that is chosen
                            ' further down.
                            Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_NotificationMode_Notification
                            Return (False)
                        End If

                        With .EmailMode
                            '宛先
                            If chkDefineItem(.ToInfo, objDefObject.SendConfiguration.NotificationMode.EmailMode.ToInfo) = False Then
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_NotificationMode_EmailMode_ToInfo
                                Return (False)
                            End If

                        End With
                    End With

                    ' The subject and body are checked by their numbers for every entry, whatever
                    ' the send mode.
                    With .EmailInfo
                        '件名
                        If chkDefineItem(.SubjectNo, objDefObject.SendConfiguration.EmailInfo.SubjectNo) = False Then
                            Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_EmailInfo_SubjectNo
                            Return (False)
                        End If

                        '本文
                        If chkDefineItem(.ContentsNo, objDefObject.SendConfiguration.EmailInfo.ContentsNo) = False Then
                            Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_EmailInfo_ContentsNo
                            Return (False)
                        End If
                    End With

                    ' The send mode is validated first and then drives the Select below. A mode
                    ' that its definition rejects returns here, before any mode-specific field is
                    ' examined.
                    With .AddressInfo
                        '宛先種別
                        If chkDefineItem(.SendMode, objDefObject.SendConfiguration.AddressInfo.SendMode) = False Then
                            Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Return (False)
                        End If

                        ' Only the address block that matches the send mode is checked, and the
                        ' other modes' fields are ignored even if they hold values. For example, a
                        ' SendMode of "Smb" checks host, user, password and folder, and never
                        ' looks at FtpServerMode. "None" and "UniversalSend" match a Case that
                        ' checks nothing. A value listed in no Case also skips every address
                        ' check, because there is no Case Else.
                        Select Case .SendMode
                            Case "None"
                            Case "Email"
                                With .EmailMode
                                    '宛先
                                    If chkDefineItem(.ToInfo, objDefObject.SendConfiguration.AddressInfo.EmailMode.ToInfo) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_EmailMode_ToInfo
                                        Return (False)
                                    End If
                                End With
                            Case "Ftp"
                                ' The FTP items are checked in a fixed order: address, folder,
                                ' port, anonymous flag, user, password, proxy, passive. Anonymous
                                ' has to pass before Password is reached, because its value
                                ' decides whether the password is required.
                                With .FtpServerMode
                                    'アドレス
                                    If chkDefineItem(.Address, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Address) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Address
                                        Return (False)
                                    End If

                                    'フォルダー
                                    If chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Folder) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Folder
                                        Return (False)
                                    End If

                                    'ポート
                                    If chkDefineItem(.PortNo, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.PortNo) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_PortNo
                                        Return (False)
                                    End If

                                    'ユーザー（匿名送信）
                                    If chkDefineItem(.Anonymous, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Anonymous) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Anonymous
                                        Return (False)
                                    End If

                                    'ユーザー
                                    If chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.User) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_User
                                        Return (False)
                                    End If

                                    '必須フラグのの退避
                                    Dim oldPassword As Boolean = objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary

                                    'パスワード
                                    If .Anonymous <> "" AndAlso .Anonymous.ToUpper = "true".ToUpper Then
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = False
                                    Else
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = True
                                    End If

                                    ' The password is checked under the temporary flag set above.
                                    ' On failure the saved flag is restored before returning, and
                                    ' on success the same restore follows below. Either way the
                                    ' definition object leaves this block with the Necessary value
                                    ' it came in with. A later call using the same definition
                                    ' therefore sees the original rule, not one derived from this
                                    ' entry's Anonymous value.
                                    If chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Password
                                        objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = oldPassword
                                        Return (False)
                                    End If


                                    ''必須フラグのの設定
                                    objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Password.Necessary = oldPassword

                                    'プロクシーサーバー
                                    If chkDefineItem(.Proxy, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Proxy) = False Then
                                        ' A failure on the proxy, or on the passive item after it,
                                        ' returns with the Necessary flag already restored by the
                                        ' assignment above.
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Proxy
                                        Return (False)
                                    End If

                                    'パッシブモード
                                    If chkDefineItem(.Passive, objDefObject.SendConfiguration.AddressInfo.FtpServerMode.Passive) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FtpServerMode_Passive
                                        Return (False)
                                    End If
                                End With
                            Case "Smb"
                                ' Unlike the FTP branch, nothing here changes a definition flag.
                                ' The SMB password is checked against its rule exactly as given.
                                With .SmbMode
                                    'ホスト
                                    If chkDefineItem(.Host, objDefObject.SendConfiguration.AddressInfo.SmbMode.Host) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Host
                                        Return (False)
                                    End If

                                    'ユーザー
                                    If chkDefineItem(.User, objDefObject.SendConfiguration.AddressInfo.SmbMode.User) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_User
                                        Return (False)
                                    End If

                                    'パスワード
                                    If chkDefineItem(.Password, objDefObject.SendConfiguration.AddressInfo.SmbMode.Password) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Password
                                        Return (False)
                                    End If

                                    'フォルダー
                                    If chkDefineItem(.Folder, objDefObject.SendConfiguration.AddressInfo.SmbMode.Folder) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SmbMode_Folder
                                        Return (False)
                                    End If
                                End With
                            Case "Box"
                                ' Box entries are checked on the name and the box ID only, in that
                                ' order.
                                With .BoxMode
                                    '名称
                                    If chkDefineItem(.Name, objDefObject.SendConfiguration.AddressInfo.BoxMode.Name) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_Name
                                        Return (False)
                                    End If

                                    'ボックスID
                                    If chkDefineItem(.BoxID, objDefObject.SendConfiguration.AddressInfo.BoxMode.BoxID) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_BoxMode_BoxID
                                        Return (False)
                                    End If

                                End With
                            Case "Fax"
                                ' Only the phone number is checked here. The "Fax" send mode also
                                ' triggers the FaxCommonMode checks after this Select finishes, so
                                ' a Fax entry is checked in both places.
                                With .FaxMode
                                    '電話番号
                                    If chkDefineItem(.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_FaxMode_PhoneNumber
                                        Return (False)
                                    End If
                                End With
                            Case "Ifax"
                                ' The Ifax destination is checked here. The Ifax capability items
                                ' come later, because the FaxConfiguration section below tests the
                                ' same SendMode value again.
                                With .IfaxMode
                                    '宛先
                                    If chkDefineItem(.ToInfo, objDefObject.SendConfiguration.AddressInfo.IfaxMode.ToInfo) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IfaxMode_ToInfo
                                        Return (False)
                                    End If
                                End With

                            ' Abbr and GroupAbbr keep their number directly on AddressInfo rather
                            ' than in a mode sub-object, so no nested With is opened for them.
                            Case "Abbr"
                                If chkDefineItem(.AbbrNo, objDefObject.SendConfiguration.AddressInfo.AbbrNo) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_AbbrNo
                                    Return (False)
                                End If
                            Case "GroupAbbr"
                                If chkDefineItem(.GroupAbbrNo, objDefObject.SendConfiguration.AddressInfo.GroupAbbrNo) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_GroupAbbrNo
                                    Return (False)
                                End If
                            Case "SipFax"
                                ' No With is used here, so the SipFax phone number is reached
                                ' through the full member path on the current AddressInfo.
                                If chkDefineItem(.SipFaxMode.PhoneNumber, objDefObject.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
                                    Return (False)
                                End If
                            Case "IPAddressFax"
                                ' IP address fax needs two items, host and then port. A host
                                ' failure returns before the port is examined.
                                If chkDefineItem(.IPAddressFaxMode.Host, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.Host) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_Address
                                    Return (False)
                                End If

                                If chkDefineItem(.IPAddressFaxMode.PortNo, objDefObject.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
                                    Return (False)
                                End If
                            ' UniversalSend matches on purpose and checks nothing. Such entries go
                            ' on to the fax section, which skips them in turn because their mode
                            ' is neither Fax nor Ifax.
                            Case "UniversalSend"
                        End Select
                    End With

                End With

                'FAX設定
                With .FaxConfiguration
                    ' Inside With .FaxConfiguration a leading dot would resolve against
                    ' FaxConfiguration, so the send mode is read through the full objCheckObject
                    ' path. The fax items are checked only when the send mode is exactly "Fax".
                    ' For any other mode, including "Ifax", this block is skipped and the
                    ' FaxCommonMode values are never examined.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                        With .FaxCommonMode
                            '送受信機能
                            If chkDefineItem(.FaxCapability, objDefObject.FaxConfiguration.FaxCommonMode.FaxCapability) = False Then
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_FaxCapability
                                Return (False)
                            End If

                            '送受信ライン
                            With .CommLine
                                ' Both line items come from the nested CommLine object: AutoInfo
                                ' first, then the line value, which is matched with the
                                ' definition's Line item.
                                If chkDefineItem(.AutoInfo, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
                                    Return (False)
                                End If

                                If chkDefineItem(.CommLine, objDefObject.FaxConfiguration.FaxCommonMode.CommLine.Line) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_CommLine_Line
                                    Return (False)
                                End If
                            End With

                            '国際FAX
                            If chkDefineItem(.Overseas, objDefObject.FaxConfiguration.FaxCommonMode.Overseas) = False Then
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Overseas
                                Return (False)
                            End If

                            'エラー訂正機能（ECM）
                            If chkDefineItem(.Ecm, objDefObject.FaxConfiguration.FaxCommonMode.Ecm) = False Then
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Ecm
                                Return (False)
                            End If

                            If chkDefineItem(.V34Modem, objDefObject.FaxConfiguration.FaxCommonMode.V34Modem) = False Then
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_V34Modem
                                Return (False)
                            End If

                            ' The IN/OUT switch is checked before the side. Both are checked
                            ' whatever value Enable holds, since no branch here depends on it.
                            With .InOutSide
                                'IN/OUT切り替え
                                If chkDefineItem(.Enable, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Enable) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_InOutSide_Enable
                                    Return (False)
                                End If


                                If chkDefineItem(.Side, objDefObject.FaxConfiguration.FaxCommonMode.InOutSide.Side) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_InOutSide_Side
                                    Return (False)
                                End If

                            End With

                            'アドレス原稿枚数
                            If chkDefineItem(.NumberOfOriginal, objDefObject.FaxConfiguration.FaxCommonMode.NumberOfOriginal) = False Then
                                ' NumberOfOriginal and Check close the FaxCommonMode sequence. A
                                ' Fax entry that passes them goes on to the final Return True,
                                ' because the Ifax block below cannot apply to the same SendMode.
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_NumberOfOriginal
                                Return (False)
                            End If

                            'チェック
                            If chkDefineItem(.Check, objDefObject.FaxConfiguration.FaxCommonMode.Check) = False Then
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_FaxCommonMode_Check
                                Return (False)
                            End If

                        End With
                    End If

                    ' This condition is tested separately from the Fax one above. Since SendMode
                    ' holds one value, at most one of the two blocks runs for a given entry.
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Ifax" Then
                        With .IfaxMode
                            ' All Ifax capability items sit under Capability. They are checked in
                            ' this order: the capability flag, the resolutions from lowest to
                            ' highest, the paper widths, and then the compression methods.
                            With .Capability
                                '送受信機能
                                If chkDefineItem(.IfaxCapability, objDefObject.FaxConfiguration.IfaxMode.Capability.IfaxCapability) = False Then
                                    Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_IfaxCapability
                                    Return (False)
                                End If

                                'Ifax解像度
                                With .ResolutionCapability
                                    'Ifax解像度 200 x 100 dpi
                                    If chkDefineItem(.Resol200_100, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100) = False Then
                                        ' Each resolution is its own item with its own definition,
                                        ' so the error constant names the exact resolution that
                                        ' failed. For example, a rejected 300 x 300 value reports
                                        ' the Resol300_300 constant, and 400 and 600 are never
                                        ' reached.
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
                                        Return (False)
                                    End If

                                    'Ifax解像度 200 x 200 dpi
                                    If chkDefineItem(.Resol200_200, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
                                        Return (False)
                                    End If

                                    'Ifax解像度 300 x 300 dpi
                                    If chkDefineItem(.Resol300_300, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
                                        Return (False)
                                    End If

                                    'Ifax解像度 400 x 400 dpi
                                    If chkDefineItem(.Resol400_400, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
                                        Return (False)
                                    End If

                                    'Ifax解像度 600 x 600 dpi
                                    If chkDefineItem(.Resol600_600, objDefObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
                                        Return (False)
                                    End If

                                End With

                                '原稿幅
                                With .PaperCapability
                                    'A4
                                    If chkDefineItem(.FaxOriginalWidth1, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1) = False Then
                                        ' The definition items are numbered 1 to 3 while the error
                                        ' constants are named by paper size. They pair up as the
                                        ' comments show: 1 with A4, 2 with B4 and 3 with A3.
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
                                        Return (False)
                                    End If

                                    'B4
                                    If chkDefineItem(.FaxOriginalWidth2, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthB4
                                        Return (False)
                                    End If

                                    'A3
                                    If chkDefineItem(.FaxOriginalWidth3, objDefObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA3
                                        Return (False)
                                    End If

                                End With

                                With .Compression
                                    'Compression MH
                                    If chkDefineItem(.Mh, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mh) = False Then
                                        ' Each compression method is checked as a separate item.
                                        ' JBIG comes last, so passing it completes every Ifax
                                        ' item.
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mh
                                        Return (False)
                                    End If

                                    'Compression MR
                                    If chkDefineItem(.Mr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mr) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mr
                                        Return (False)
                                    End If

                                    'Compression MMR
                                    If chkDefineItem(.Mmr, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Mmr) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Mmr
                                        Return (False)
                                    End If

                                    'Compression JBIG
                                    If chkDefineItem(.Jbig, objDefObject.FaxConfiguration.IfaxMode.Capability.Compression.Jbig) = False Then
                                        Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.FaxConfiguration_IfaxMode_Capability_Compression_Jbig
                                        Return (False)
                                    End If

                                End With

                            End With

                        End With

                    End If


                End With

            End With


            ' Reached only when every item that applied to this entry has passed. Which items
            ' applied depends on SendMode, so True covers the base and send items plus only the
            ' address and fax items for that mode.
            Return (True)

        End Function



    End Class

End Namespace
