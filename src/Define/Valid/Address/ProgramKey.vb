Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant

Namespace Define.Valid.Address

    ''' <summary>
    ''' Validation rules for one program key. Unlike Abbr it does not stop at the first failure:
    ''' every failing item is recorded in ErrorLists (setErrorItem with a Fixed.PROGRAM_KEY id), so
    ''' the detail dialogs can mark them all.
    ''' </summary>
    Public Class ProgramKey

        Inherits CommonCheck

        ''' <summary>
        ''' Checks the name and destination of the key; its scan and job settings only when the
        ''' key uses its own scan settings, and its fax sending options only when it uses its own
        ''' communication settings. The destination fields depend on SendMode, as in Abbr; the fax
        ''' line settings apply to the "Fax" kind only. Returns False when ErrorLists is not empty.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV23.Device.Address.CProgramKey _
                                    , ByVal objDefObject As Define.Objects.Address.CProgramKey) As Boolean

            ' ErrorLists is reached from this Shared function without an instance, so it is shared
            ' state. Clearing it first keeps failures from an earlier check out of this result,
            ' and the caller must read the list before another check clears or refills it.
            ErrorLists.Clear()

            ' Each check pairs a field of the key's data with the CDefineItem at the same path in
            ' the definition tree. A failure adds that field's id, and the walk goes on.
            With objCheckObject

                '名称
                If Not chkDefineItem(.Name, objDefObject.Name) Then setErrorItem(Fixed.PROGRAM_KEY.Name)

                ' The destination part is checked for every key, whatever its scan and
                ' communication flags. Its definition uses the CSendConfiguration type of the Abbr
                ' definitions.
                With .SendConfiguration
                    Dim objDefSend As Define.Objects.Address.Parameter.Abbr.CSendConfiguration = objDefObject.SendConfiguration

                    '送信グループ
                    If Not chkDefineItem(.SendGroup, objDefSend.SendGroup) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_SendGroup)

                    '送信ノーティフィケーション
                    If Not chkDefineItem(.NotificationMode.Notification, objDefSend.NotificationMode.Notification) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_NotificationMode_Notification)
                    ' The notification address is checked whatever Notification holds, so an empty
                    ' one passes only if its definition is not Necessary.
                    If Not chkDefineItem(.NotificationMode.EmailMode.ToInfo, objDefSend.NotificationMode.EmailMode.ToInfo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_NotificationMode_EmailMode_ToInfo)

                    '件名・本文
                    If Not chkDefineItem(.EmailInfo.SubjectNo, objDefSend.EmailInfo.SubjectNo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_EmailInfo_SubjectNo)
                    ' SubjectNo and ContentsNo are checked only against their own definitions;
                    ' nothing here compares them with the stored subject and text lists.
                    If Not chkDefineItem(.EmailInfo.ContentsNo, objDefSend.EmailInfo.ContentsNo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_EmailInfo_ContentsNo)

                    With .AddressInfo
                        Dim objDefAddress As Define.Objects.Address.Parameter.Abbr.CAddressInfo = objDefSend.AddressInfo

                        '宛先種別
                        If Not chkDefineItem(.SendMode, objDefAddress.SendMode) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SendMode)

                        ' Only the fields of the chosen destination kind are checked. A SendMode
                        ' that matches no Case, such as an empty one, checks no destination field
                        ' here, so only the SendMode check above can reject it. For example, "Smb"
                        ' checks host, user, password and folder, and leaves any filled FTP fields
                        ' unchecked.
                        Select Case .SendMode
                            Case "Email"
                                If Not chkDefineItem(.EmailMode.ToInfo, objDefAddress.EmailMode.ToInfo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_EmailMode_ToInfo)
                            Case "Ftp"
                                With .FtpServerMode
                                    If Not chkDefineItem(.Address, objDefAddress.FtpServerMode.Address) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Address)
                                    If Not chkDefineItem(.Folder, objDefAddress.FtpServerMode.Folder) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Folder)
                                    If Not chkDefineItem(.PortNo, objDefAddress.FtpServerMode.PortNo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_PortNo)
                                    If Not chkDefineItem(.Anonymous, objDefAddress.FtpServerMode.Anonymous) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Anonymous)
                                    ' The user name is checked with its own definition whatever
                                    ' Anonymous holds; only the password below has its requirement
                                    ' tied to Anonymous.
                                    If Not chkDefineItem(.User, objDefAddress.FtpServerMode.User) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_User)

                                    ' As in Abbr: the password is required unless Anonymous is "true"
                                    ' (any letter case); the definition's own Necessary is put back after.
                                    Dim blnOldNecessary As Boolean = objDefAddress.FtpServerMode.Password.Necessary
                                    ' In Visual Basic, Nothing compared with "" is equal, so
                                    ' AndAlso stops before ToUpper when Anonymous is Nothing or
                                    ' empty. Example: "True" gives Necessary False, and an empty
                                    ' password passes. "False" or "" gives Necessary True, even
                                    ' when the definition's own flag is False.
                                    objDefAddress.FtpServerMode.Password.Necessary = Not (.Anonymous <> "" AndAlso .Anonymous.ToUpper = "TRUE")
                                    If Not chkDefineItem(.Password, objDefAddress.FtpServerMode.Password) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Password)
                                    ' The saved flag must be put back before anything else reads
                                    ' this definition; otherwise later checks using it would keep
                                    ' the value set for this key.
                                    objDefAddress.FtpServerMode.Password.Necessary = blnOldNecessary

                                    If Not chkDefineItem(.Proxy, objDefAddress.FtpServerMode.Proxy) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Proxy)
                                    If Not chkDefineItem(.Passive, objDefAddress.FtpServerMode.Passive) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FtpServerMode_Passive)
                                End With
                            Case "Smb"
                                With .SmbMode
                                    If Not chkDefineItem(.Host, objDefAddress.SmbMode.Host) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_Host)
                                    If Not chkDefineItem(.User, objDefAddress.SmbMode.User) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_User)
                                    ' The SMB password has no anonymous rule: it is required
                                    ' exactly when its definition says Necessary.
                                    If Not chkDefineItem(.Password, objDefAddress.SmbMode.Password) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_Password)
                                    If Not chkDefineItem(.Folder, objDefAddress.SmbMode.Folder) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_SmbMode_Folder)
                                End With
                            Case "Box"
                                If Not chkDefineItem(.BoxMode.Name, objDefAddress.BoxMode.Name) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_BoxMode_Name)
                                If Not chkDefineItem(.BoxMode.BoxID, objDefAddress.BoxMode.BoxID) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_BoxMode_BoxID)
                            Case "Fax"
                                ' A fax destination checks only PhoneNumber here; its line options
                                ' are checked further down under FaxConfiguration.
                                If Not chkDefineItem(.FaxMode.PhoneNumber, objDefAddress.FaxMode.PhoneNumber) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_FaxMode_PhoneNumber)
                            Case "Ifax"
                                ' An Internet fax destination checks its own ToInfo in IfaxMode, a
                                ' different field from the e-mail ToInfo.
                                If Not chkDefineItem(.IfaxMode.ToInfo, objDefAddress.IfaxMode.ToInfo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_IfaxMode_ToInfo)
                            Case "Abbr"
                                ' Abbr and GroupAbbr destinations check only the number held in
                                ' AbbrNo or GroupAbbrNo, which sit directly in AddressInfo rather
                                ' than in a mode group. Whether that number exists is not checked
                                ' here.
                                If Not chkDefineItem(.AbbrNo, objDefAddress.AbbrNo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_AbbrNo)
                            Case "GroupAbbr"
                                If Not chkDefineItem(.GroupAbbrNo, objDefAddress.GroupAbbrNo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_GroupAbbrNo)
                            Case "SipFax"
                                ' A failure here is recorded under the id
                                ' SendConfiguration_AddressInfo_Sipfax_TellNo, so dialogs marking
                                ' this field must look for that id.
                                If Not chkDefineItem(.SipFaxMode.PhoneNumber, objDefAddress.SipFaxMode.PhoneNumber) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_Sipfax_TellNo)
                            Case "IPAddressFax"
                                ' Host and port are checked separately, so either can fail alone.
                                If Not chkDefineItem(.IPAddressFaxMode.Host, objDefAddress.IPAddressFaxMode.Host) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_IpAdrfax_Host)
                                If Not chkDefineItem(.IPAddressFaxMode.PortNo, objDefAddress.IPAddressFaxMode.PortNo) Then setErrorItem(Fixed.PROGRAM_KEY.SendConfiguration_AddressInfo_IpAdrfax_PortNo)
                        End Select
                    End With
                End With

                ' Inside this With, a leading dot means FaxConfiguration. That is why the send
                ' mode and the communication flag below are read through objCheckObject by name.
                With .FaxConfiguration
                    'FAX設定（宛先種別が "Fax" の場合のみ）
                    If objCheckObject.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                        ' The common fax options apply only to the "Fax" kind; for "SipFax",
                        ' "IPAddressFax" or "Ifax" keys they are never checked. Their definition
                        ' is again an Abbr type.
                        With .FaxCommonMode
                            Dim objDefCommon As Define.Objects.Address.Parameter.Abbr.CFaxCommonMode = objDefObject.FaxConfiguration.FaxCommonMode
                            If Not chkDefineItem(.FaxCapability, objDefCommon.FaxCapability) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_FaxCapability)
                            If Not chkDefineItem(.Overseas, objDefCommon.Overseas) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_Overseas)
                            If Not chkDefineItem(.Ecm, objDefCommon.Ecm) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_Ecm)
                            If Not chkDefineItem(.V34Modem, objDefCommon.V34Modem) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_V34Modem)
                            If Not chkDefineItem(.Check, objDefCommon.Check) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxCommonMode_Check)
                        End With
                    End If

                    '通信設定
                    If objCheckObject.IsEnableCommunicationSetting Then
                        ' This block depends only on IsEnableCommunicationSetting, not on
                        ' SendMode. A key of any kind with its own communication settings has its
                        ' fax sending options checked.
                        With .FaxSendMode
                            Dim objDefSendMode As Define.Objects.Address.Parameter.ProgramKey.CFaxSendMode = objDefObject.FaxConfiguration.FaxSendMode
                            If Not chkDefineItem(.QuickSend, objDefSendMode.QuickSend) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_QuickSend)
                            If Not chkDefineItem(.PollingSend, objDefSendMode.PollingSend) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_PollingSend)
                            If Not chkDefineItem(.PasswordSend, objDefSendMode.PasswordSend) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_PasswordSend)
                            ' The four mode items are checked whenever this block runs; the flags
                            ' below then decide which extra fields apply.
                            If Not chkDefineItem(.FCode, objDefSendMode.FCode) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_FCode)
                            ' The sub-address belongs to F-code sending; the password to F-code
                            ' and password sending. They are checked only when used.
                            If .IsFCode Then
                                If Not chkDefineItem(.TxSUB, objDefSendMode.TxSUB) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_TxSUB)
                            End If
                            ' Example: IsFCode False and IsPasswordSend True checks TxPWD but not
                            ' TxSUB. Both False checks neither, so leftover text in those fields
                            ' is not validated.
                            If .IsFCode OrElse .IsPasswordSend Then
                                If Not chkDefineItem(.TxPWD, objDefSendMode.TxPWD) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_TxPWD)
                            End If
                            With .Timer
                                ' Enable is checked even when timed sending is off, so its value
                                ' must meet its definition in every case.
                                If Not chkDefineItem(.Enable, objDefSendMode.Timer.Enable) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_Enable)
                                ' The time is checked only when timed sending is on.
                                If .IsEnable Then
                                    ' Hour and Minute are checked one by one against their own
                                    ' definitions; nothing here checks them as a combined time.
                                    If Not chkDefineItem(.TimeAccessValue.Hour, objDefSendMode.Timer.TimeAccessValue.Hour) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Hour)
                                    If Not chkDefineItem(.TimeAccessValue.Minute, objDefSendMode.Timer.TimeAccessValue.Minute) Then setErrorItem(Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Minute)
                                End If
                            End With
                        End With
                    End If
                End With

                'スキャン設定
                If .IsEnableScanSetting Then
                    ' The scan block and the job block after it run only when IsEnableScanSetting
                    ' is set; otherwise none of their fields is checked, even if filled.
                    With .ScanConfiguration
                        Dim objDefScan As Define.Objects.Address.Parameter.ProgramKey.CScanConfiguration = objDefObject.ScanConfiguration
                        If Not chkDefineItem(.Resolution.Type, objDefScan.Resolution.Type) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_Resolution_Type)
                        If Not chkDefineItem(.FileFormat, objDefScan.FileFormat) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_FileFormat)
                        If Not chkDefineItem(.OutputPageMode, objDefScan.OutputPageMode) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OutputPageMode)
                        If Not chkDefineItem(.DuplexMode, objDefScan.DuplexMode) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_DuplexMode)
                        If Not chkDefineItem(.CoverAndDuplex, objDefScan.CoverAndDuplex) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_CoverAndDuplex)
                        If Not chkDefineItem(.OriginalImage.Type, objDefScan.OriginalImage.Type) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalImage_Type)
                        ' The size fields are all checked whatever AutoInfo holds, so Dimension X
                        ' and Y must meet their definitions even when the size is automatic.
                        With .OriginalSize
                            If Not chkDefineItem(.AutoInfo, objDefScan.OriginalSize.AutoInfo) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_AutoInfo)
                            If Not chkDefineItem(.SizeCode, objDefScan.OriginalSize.SizeCode) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_SizeCode)
                            If Not chkDefineItem(.FeedDirection, objDefScan.OriginalSize.FeedDirection) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_FeedDirection)
                            If Not chkDefineItem(.Dimension.X, objDefScan.OriginalSize.Dimension.X) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_X)
                            If Not chkDefineItem(.Dimension.Y, objDefScan.OriginalSize.Dimension.Y) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_Y)
                        End With
                        With .Zoom
                            If Not chkDefineItem(.AutoInfo, objDefScan.Zoom.AutoInfo) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_AutoInfo)
                            ' Zoom X and Y are likewise checked whatever AutoInfo holds.
                            If Not chkDefineItem(.XYZoom.X, objDefScan.Zoom.XYZoom.X) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_XYZoom_X)
                            If Not chkDefineItem(.XYZoom.Y, objDefScan.Zoom.XYZoom.Y) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_Zoom_XYZoom_Y)
                        End With
                        If Not chkDefineItem(.OriginalOrientation.Direction, objDefScan.OriginalOrientation.Direction) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalOrientation_Direction)
                        If Not chkDefineItem(.FullRangeImage, objDefScan.FullRangeImage) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_FullRangeImage)
                        If Not chkDefineItem(.Bind.AutoInfo, objDefScan.Bind.AutoInfo) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_Bind_AutoInfo)
                        If Not chkDefineItem(.Bind.Direction, objDefScan.Bind.Direction) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_Bind_Direction)
                        If Not chkDefineItem(.SpecialOriginModeType, objDefScan.SpecialOriginModeType) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_SpecialOriginModeType)
                        If Not chkDefineItem(.Thick, objDefScan.Thick) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_Thick)
                        With .BookCopy
                            ' Book copy type and binding are checked even when Enable is off.
                            If Not chkDefineItem(.Enable, objDefScan.BookCopy.Enable) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_Enable)
                            If Not chkDefineItem(.BookCopyType, objDefScan.BookCopy.BookCopyType) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_BookCopyType)
                            If Not chkDefineItem(.Bind, objDefScan.BookCopy.Bind) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_BookCopy_Bind)
                        End With
                        ' The remaining single-value scan options are each checked against their
                        ' own definition, with no dependence on one another.
                        If Not chkDefineItem(.DividedReading, objDefScan.DividedReading) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_DividedReading)
                        If Not chkDefineItem(.NegPosReverse, objDefScan.NegPosReverse) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_NegPosReverse)
                        If Not chkDefineItem(.NoImageAreaErase, objDefScan.NoImageAreaErase) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_NoImageAreaErase)
                        If Not chkDefineItem(.DoneStamp, objDefScan.DoneStamp) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_DoneStamp)
                        With .OriginalErase
                            ' Each side of the erase is checked against its own definition
                            ' whatever FrameErase holds, so one side can fail alone.
                            If Not chkDefineItem(.FrameErase, objDefScan.OriginalErase.FrameErase) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_FrameErase)
                            If Not chkDefineItem(.Top, objDefScan.OriginalErase.Top) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Top)
                            If Not chkDefineItem(.Bottom, objDefScan.OriginalErase.Bottom) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Bottom)
                            If Not chkDefineItem(.Left, objDefScan.OriginalErase.Left) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Left)
                            If Not chkDefineItem(.Right, objDefScan.OriginalErase.Right) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Right)
                            If Not chkDefineItem(.Center, objDefScan.OriginalErase.Center) Then setErrorItem(Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Center)
                        End With
                    End With

                    ' The With for ScanConfiguration has ended, so the leading dot again means the
                    ' key itself. The job settings sit outside the scan settings but share the
                    ' IsEnableScanSetting flag.
                    With .JobCommonConfiguration
                        Dim objDefJob As Define.Objects.Address.Parameter.ProgramKey.CJobCommonConfiguration = objDefObject.JobCommonConfiguration
                        If Not chkDefineItem(.ColorInfo.AutoInfo, objDefJob.ColorInfo.AutoInfo) Then setErrorItem(Fixed.PROGRAM_KEY.JobCommonConfiguration_ColorInfo_AutoInfo)
                        If Not chkDefineItem(.ColorInfo.Mode, objDefJob.ColorInfo.Mode) Then setErrorItem(Fixed.PROGRAM_KEY.JobCommonConfiguration_ColorInfo_Mode)
                        ' Density, AutoExpo, BackGroundDensity and Brightness are separate items,
                        ' and none is skipped when another, such as AutoExpo, is set.
                        With .ImageAdjust
                            If Not chkDefineItem(.Density, objDefJob.ImageAdjust.Density) Then setErrorItem(Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_Density)
                            If Not chkDefineItem(.AutoExpo, objDefJob.ImageAdjust.AutoExpo) Then setErrorItem(Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_AutoExpo)
                            If Not chkDefineItem(.BackGroundDensity, objDefJob.ImageAdjust.BackGroundDensity) Then setErrorItem(Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_BackGroundDensity)
                            If Not chkDefineItem(.Brightness, objDefJob.ImageAdjust.Brightness) Then setErrorItem(Fixed.PROGRAM_KEY.JobCommonConfiguration_ImageAdjust_Brightness)
                        End With
                        ' The job name is checked only under the scan flag, since it sits in
                        ' JobCommonConfiguration.
                        If Not chkDefineItem(.JobInfo.JobName, objDefJob.JobInfo.JobName) Then setErrorItem(Fixed.PROGRAM_KEY.JobCommonConfiguration_JobInfo_JobName)
                    End With
                End If

            End With

            ' The result is read from ErrorLists rather than a local flag. Because the list was
            ' cleared at the start, True means this key recorded no failure, and on False the list
            ' holds the ids for the dialogs.
            If ErrorLists.Count > 0 Then Return False
            Return True

        End Function

    End Class

End Namespace
