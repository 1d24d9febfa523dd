' Checks a fax permanent-settings object against a fax definition object, field by field, and
' reports whether every field passed. The single Shared function Valids first clears
' Validater.ErrorLists, then walks each settings group (FaxID, Information, CircuitParameter,
' SendReceiveMode, Pbx, Report, FunctionInfo, Forwarding, DialIn, RemoteOn, MemoryReceive, Resend,
' CloseReceive, MultiLinesSetting). For each field it passes the checked value and the matching
' definition entry to chkDefineItem, and on a False result hands a Fixed.FAX constant to
' setErrorItem. The Boolean result is read from Validater.ErrorLists after every check has run, so
' callers can read the same list to see which fields failed.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' Has no instance state of its own; its only member is Shared, and the error record it relies
    ''' on is reached through Validater rather than through a Fax instance.
    ''' </summary>
    Public Class Fax
        Inherits CommonCheck
        ''' <summary>
        ''' Returns True only when Validater.ErrorLists is empty after all checks, otherwise False.
        ''' The first argument supplies the values to check and the second supplies, for the same
        ''' path, the definition entry each value is checked against. Both arguments and every
        ''' nested group they reach are dereferenced without a Nothing test.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As CPermanentFax, _
                                      ByVal objDefObject As Plugin.R1Ph30Plugin.Define.Objects.DevicePermanentSetting.CFax) As Boolean

            ' Validater.ErrorLists is reached without an instance from a Shared function, so it
            ' outlives this call; clearing it here keeps errors recorded by an earlier validation
            ' from making this one return False. Because the list is cleared, any errors a caller
            ' put there before calling Valids are lost.
            Validater.ErrorLists.Clear()

            ' Every With block below binds only to the checked object, which is why each
            ' definition entry is written out in full from objDefObject. Inside a nested block
            ' such as With .OuterTelephone, the leading dot resolves against the innermost
            ' enclosing With.
            With objCheckObject
                '---------------------------------------------------------------------------------
                '●FaxID
                '---------------------------------------------------------------------------------
                With .FaxID
                    ' Each check is independent and none returns early, so one failing field never
                    ' hides another; every failed field gets its own setErrorItem call in the
                    ' order the checks appear.
                    If chkDefineItem(.ID, objDefObject.FaxID.ID) = False Then
                        setErrorItem(Fixed.FAX.FaxID_ID)
                    End If
                    ' Each Fixed.FAX constant names the path of the field just checked, joined
                    ' with underscores, so FaxID.Name failing is reported as FaxID_Name.
                    If chkDefineItem(.Name, objDefObject.FaxID.Name) = False Then
                        setErrorItem(Fixed.FAX.FaxID_Name)
                    End If
                End With 'FaxID

                '---------------------------------------------------------------------------------
                '●Information
                '---------------------------------------------------------------------------------
                With .Information
                    ' The Information group checks only Tti and Rti, each against the same-named
                    ' entry under objDefObject.Information.
                    If chkDefineItem(.Tti, objDefObject.Information.Tti) = False Then
                        setErrorItem(Fixed.FAX.Information_Tti)
                    End If
                    If chkDefineItem(.Rti, objDefObject.Information.Rti) = False Then
                        setErrorItem(Fixed.FAX.Information_Rti)
                    End If
                End With 'Information

                '---------------------------------------------------------------------------------
                '●CircuitParameter
                '---------------------------------------------------------------------------------
                With .CircuitParameter
                    ' The main CircuitParameter group checks six direct fields, then the
                    ' OuterTelephone and CircuitMonitorSound subgroups, with AnsweringDevice
                    ' checked in between them.
                    If chkDefineItem(.DialType, objDefObject.CircuitParameter.DialType) = False Then
                        setErrorItem(Fixed.FAX.CircuitParameter_DialType)
                    End If
                    If chkDefineItem(.ReceiveType, objDefObject.CircuitParameter.ReceiveType) = False Then
                        setErrorItem(Fixed.FAX.CircuitParameter_ReceiveType)
                    End If
                    If chkDefineItem(.NumberOfReceive, objDefObject.CircuitParameter.NumberOfReceive) = False Then
                        setErrorItem(Fixed.FAX.CircuitParameter_NumberOfReceive)
                    End If
                    If chkDefineItem(.NumberOfReDial, objDefObject.CircuitParameter.NumberOfReDial) = False Then
                        setErrorItem(Fixed.FAX.CircuitParameter_NumberOfReDial)
                    End If
                    If chkDefineItem(.IntervalOfReDial, objDefObject.CircuitParameter.IntervalOfReDial) = False Then
                        setErrorItem(Fixed.FAX.CircuitParameter_IntervalOfReDial)
                    End If
                    If chkDefineItem(.AutoCircuitChange, objDefObject.CircuitParameter.AutoCircuitChange) = False Then
                        setErrorItem(Fixed.FAX.CircuitParameter_AutoCircuitChange)
                    End If
                    ' The nested With makes .Sound and .CallTime refer to
                    ' CircuitParameter.OuterTelephone of the checked object, matched with the same
                    ' path under objDefObject, and their error constants carry the full
                    ' three-level path.
                    With .OuterTelephone
                        If chkDefineItem(.Sound, objDefObject.CircuitParameter.OuterTelephone.Sound) = False Then
                            setErrorItem(Fixed.FAX.CircuitParameter_OuterTelephone_Sound)
                        End If
                        If chkDefineItem(.CallTime, objDefObject.CircuitParameter.OuterTelephone.CallTime) = False Then
                            setErrorItem(Fixed.FAX.CircuitParameter_OuterTelephone_CallTime)
                        End If
                    End With 'OuterTelephone
                    ' After the inner With ends, the leading dot again refers to CircuitParameter,
                    ' so AnsweringDevice is a direct field of that group rather than of
                    ' OuterTelephone.
                    If chkDefineItem(.AnsweringDevice, objDefObject.CircuitParameter.AnsweringDevice) = False Then
                        setErrorItem(Fixed.FAX.CircuitParameter_AnsweringDevice)
                    End If
                    ' Only Enable and Volume are checked for the monitor sound here; the
                    ' multi-line section further down checks only Enable for its own monitor
                    ' sound.
                    With .CircuitMonitorSound
                        If chkDefineItem(.Enable, objDefObject.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                            setErrorItem(Fixed.FAX.CircuitParameter_CircuitMonitorSound_Enable)
                        End If
                        If chkDefineItem(.Volume, objDefObject.CircuitParameter.CircuitMonitorSound.Volume) = False Then
                            setErrorItem(Fixed.FAX.CircuitParameter_CircuitMonitorSound_Volume)
                        End If
                    End With 'CircuitMonitorSound
                End With 'CircuitParameter

                '---------------------------------------------------------------------------------
                '●SendReceiveMode
                '---------------------------------------------------------------------------------
                With .SendReceiveMode
                    ' SendReceiveMode is the largest group: direct fields plus the PaperSelect and
                    ' BoxError subgroups, each field mapped to a SendReceiveMode_ constant.
                    If chkDefineItem(.SendMode, objDefObject.SendReceiveMode.SendMode) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_SendMode)
                    End If
                    If chkDefineItem(.ReceiveMode, objDefObject.SendReceiveMode.ReceiveMode) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_ReceiveMode)
                    End If
                    If chkDefineItem(.OutputTray, objDefObject.SendReceiveMode.OutputTray) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_OutputTray)
                    End If
                    If chkDefineItem(.PowerSave, objDefObject.SendReceiveMode.PowerSave) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_PowerSave)
                    End If
                    If chkDefineItem(.InchPaper, objDefObject.SendReceiveMode.InchPaper) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_InchPaper)
                    End If
                    With .PaperSelect
                        ' The checked field is .Type while the definition entry is
                        ' PaperSelect.TypeInfo; the error constant follows the checked name,
                        ' giving SendReceiveMode_PaperSelect_Type.
                        If chkDefineItem(.Type, objDefObject.SendReceiveMode.PaperSelect.TypeInfo) = False Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_PaperSelect_Type)
                        End If
                        If chkDefineItem(.SizeCode, objDefObject.SendReceiveMode.PaperSelect.SizeCode) = False Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_PaperSelect_SizeCode)
                        End If
                    End With
                    ' The End With above closes PaperSelect, so from here the leading dot is back
                    ' on SendReceiveMode itself.
                    If chkDefineItem(.MinimumMagnification, objDefObject.SendReceiveMode.MinimumMagnification) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_MinimumMagnification)
                    End If
                    If chkDefineItem(.PageSplit, objDefObject.SendReceiveMode.PageSplit) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_PageSplit)
                    End If
                    If chkDefineItem(.FeedTray, objDefObject.SendReceiveMode.FeedTray) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_FeedTray)
                    End If
                    If chkDefineItem(.DeleteAfterPolling, objDefObject.SendReceiveMode.DeleteAfterPolling) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_DeleteAfterPolling)
                    End If
                    If chkDefineItem(.Copies, objDefObject.SendReceiveMode.Copies) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_Copies)
                    End If
                    If chkDefineItem(.Refuse, objDefObject.SendReceiveMode.Refuse) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_Refuse)
                    End If
                    If chkDefineItem(.DuplexPrint, objDefObject.SendReceiveMode.DuplexPrint) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_DuplexPrint)
                    End If
                    ' BoxError holds two checks, Over4Digit and UnregisteredBox, each reported
                    ' with a three-level constant under SendReceiveMode_BoxError_.
                    With .BoxError
                        If chkDefineItem(.Over4Digit, objDefObject.SendReceiveMode.BoxError.Over4Digit) = False Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_BoxError_Over4Digit)
                        End If
                        If chkDefineItem(.UnregisteredBox, objDefObject.SendReceiveMode.BoxError.UnregisteredBox) = False Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_BoxError_UnregisteredBox)
                        End If
                    End With
                    ' These last two SendReceiveMode checks come after the BoxError block, so if
                    ' any of these fields fail, their errors are recorded after any BoxError
                    ' errors.
                    If chkDefineItem(.AddressCheckDisplay, objDefObject.SendReceiveMode.AddressCheckDisplay) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_AddressCheckDisplay)
                    End If
                    If chkDefineItem(.ProhibitMultiSend, objDefObject.SendReceiveMode.ProhibitMultiSend) = False Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_ProhibitMultiSend)
                    End If
                End With 'SendReceiveMode

                '---------------------------------------------------------------------------------
                '●Pbx
                '---------------------------------------------------------------------------------
                With .Pbx
                    ' The Pbx group checks Enable and OutlineAccessCode separately, so a failing
                    ' Enable does not stop OutlineAccessCode from being checked.
                    If chkDefineItem(.Enable, objDefObject.Pbx.Enable) = False Then
                        setErrorItem(Fixed.FAX.Pbx_Enable)
                    End If
                    If chkDefineItem(.OutlineAccessCode, objDefObject.Pbx.OutlineAccessCode) = False Then
                        setErrorItem(Fixed.FAX.Pbx_OutlineAccessCode)
                    End If
                End With 'Pbx

                '---------------------------------------------------------------------------------
                '●Report
                '---------------------------------------------------------------------------------
                With .Report
                    ' The Report group holds eleven flat checks with no subgroups, each against
                    ' the same-named entry under objDefObject.Report and reported with a Report_
                    ' constant.
                    If chkDefineItem(.CommunicationList, objDefObject.Report.CommunicationList) = False Then
                        setErrorItem(Fixed.FAX.Report_CommunicationList)
                    End If
                    If chkDefineItem(.Result, objDefObject.Report.Result) = False Then
                        setErrorItem(Fixed.FAX.Report_Result)
                    End If
                    If chkDefineItem(.Sequential, objDefObject.Report.Sequential) = False Then
                        setErrorItem(Fixed.FAX.Report_Sequential)
                    End If
                    If chkDefineItem(.TimerReserve, objDefObject.Report.TimerReserve) = False Then
                        setErrorItem(Fixed.FAX.Report_TimerReserve)
                    End If
                    If chkDefineItem(.Confidential, objDefObject.Report.Confidential) = False Then
                        setErrorItem(Fixed.FAX.Report_Confidential)
                    End If
                    If chkDefineItem(.Board, objDefObject.Report.Board) = False Then
                        setErrorItem(Fixed.FAX.Report_Board)
                    End If
                    If chkDefineItem(.RelayResult, objDefObject.Report.RelayResult) = False Then
                        setErrorItem(Fixed.FAX.Report_RelayResult)
                    End If
                    If chkDefineItem(.RelayAccept, objDefObject.Report.RelayAccept) = False Then
                        setErrorItem(Fixed.FAX.Report_RelayAccept)
                    End If
                    If chkDefineItem(.PcFaxError, objDefObject.Report.PcFaxError) = False Then
                        setErrorItem(Fixed.FAX.Report_PcFaxError)
                    End If
                    If chkDefineItem(.Broadcast, objDefObject.Report.Broadcast) = False Then
                        setErrorItem(Fixed.FAX.Report_Broadcast)
                    End If
                    ' ShowSendResult is the last Report check; with both Result and ShowSendResult
                    ' failing, errors are raised for Report_Result first and Report_ShowSendResult
                    ' later.
                    If chkDefineItem(.ShowSendResult, objDefObject.Report.ShowSendResult) = False Then
                        setErrorItem(Fixed.FAX.Report_ShowSendResult)
                    End If
                End With 'Report

                '---------------------------------------------------------------------------------
                '●Function
                '---------------------------------------------------------------------------------
                With .FunctionInfo
                    ' The checked object's FunctionInfo group is reported with constants prefixed
                    ' Function_, not FunctionInfo_, for example Function_FCode.
                    If chkDefineItem(.FCode, objDefObject.FunctionInfo.FCode) = False Then
                        setErrorItem(Fixed.FAX.Function_FCode)
                    End If
                    If chkDefineItem(.NumberDisplay, objDefObject.FunctionInfo.NumberDisplay) = False Then
                        setErrorItem(Fixed.FAX.Function_NumberDisplay)
                    End If
                    If chkDefineItem(.NameDisplay, objDefObject.FunctionInfo.NameDisplay) = False Then
                        setErrorItem(Fixed.FAX.Function_NameDisplay)
                    End If
                    If chkDefineItem(.Bind, objDefObject.FunctionInfo.Bind) = False Then
                        setErrorItem(Fixed.FAX.Function_Bind)
                    End If
                End With 'Function

                '---------------------------------------------------------------------------------
                '●Forwarding
                '---------------------------------------------------------------------------------
                With .Forwarding
                    ' The Forwarding group checks LineType, ToInfo and Condition against the
                    ' same-named definition entries.
                    If chkDefineItem(.LineType, objDefObject.Forwarding.LineType) = False Then
                        setErrorItem(Fixed.FAX.Forwarding_LineType)
                    End If
                    ' The checked field and definition entry are both ToInfo, but the constant
                    ' passed on failure is Forwarding_To.
                    If chkDefineItem(.ToInfo, objDefObject.Forwarding.ToInfo) = False Then
                        setErrorItem(Fixed.FAX.Forwarding_To)
                    End If
                    If chkDefineItem(.Condition, objDefObject.Forwarding.Condition) = False Then
                        setErrorItem(Fixed.FAX.Forwarding_Condition)
                    End If
                End With 'Forwarding

                '---------------------------------------------------------------------------------
                '●DialIn
                '---------------------------------------------------------------------------------
                With .DialIn
                    ' DialIn checks the Enable flag and three numbers (FaxNo, TelNo, PcFaxNo)
                    ' independently of one another.
                    If chkDefineItem(.Enable, objDefObject.DialIn.Enable) = False Then
                        setErrorItem(Fixed.FAX.DialIn_Enable)
                    End If
                    If chkDefineItem(.FaxNo, objDefObject.DialIn.FaxNo) = False Then
                        setErrorItem(Fixed.FAX.DialIn_FaxNo)
                    End If
                    If chkDefineItem(.TelNo, objDefObject.DialIn.TelNo) = False Then
                        setErrorItem(Fixed.FAX.DialIn_TelNo)
                    End If
                    If chkDefineItem(.PcFaxNo, objDefObject.DialIn.PcFaxNo) = False Then
                        setErrorItem(Fixed.FAX.DialIn_PcFaxNo)
                    End If
                End With 'DialIn

                '---------------------------------------------------------------------------------
                '●RemoteOn
                '---------------------------------------------------------------------------------
                With .RemoteOn
                    ' RemoteOn checks Enable and No independently; a failing Enable does not stop
                    ' No from being checked.
                    If chkDefineItem(.Enable, objDefObject.RemoteOn.Enable) = False Then
                        setErrorItem(Fixed.FAX.RemoteOn_Enable)
                    End If
                    If chkDefineItem(.No, objDefObject.RemoteOn.No) = False Then
                        setErrorItem(Fixed.FAX.RemoteOn_No)
                    End If
                End With 'RemoteOn

                '---------------------------------------------------------------------------------
                '●MemoryReceive
                '---------------------------------------------------------------------------------
                With .MemoryReceive
                    ' Only ReceiveOn is checked for MemoryReceive.
                    If chkDefineItem(.ReceiveOn, objDefObject.MemoryReceive.ReceiveOn) = False Then
                        setErrorItem(Fixed.FAX.MemoryReceive_ReceiveOn)
                    End If

                End With 'MemoryReceive

                '---------------------------------------------------------------------------------
                '●Resend
                '---------------------------------------------------------------------------------
                With .Resend
                    ' Resend checks Enable and KeepTime, each reported under its own Resend_
                    ' constant.
                    If chkDefineItem(.Enable, objDefObject.Resend.Enable) = False Then
                        setErrorItem(Fixed.FAX.Resend_Enable)
                    End If
                    If chkDefineItem(.KeepTime, objDefObject.Resend.KeepTime) = False Then
                        setErrorItem(Fixed.FAX.Resend_KeepTime)
                    End If
                End With 'Resend

                '---------------------------------------------------------------------------------
                '●CloseReceive
                '---------------------------------------------------------------------------------
                With .CloseReceive
                    ' CloseReceive checks CloseOn and Password against the definition; neither
                    ' check depends on the other's outcome.
                    If chkDefineItem(.CloseOn, objDefObject.CloseReceive.CloseOn) = False Then
                        setErrorItem(Fixed.FAX.CloseReceive_CloseOn)
                    End If
                    If chkDefineItem(.Password, objDefObject.CloseReceive.Password) = False Then
                        setErrorItem(Fixed.FAX.CloseReceive_Password)
                    End If
                End With 'CloseReceive

                '---------------------------------------------------------------------------------
                '●MultiLinesSetting
                '---------------------------------------------------------------------------------
                With .MultiLinesSetting
                    ' In the multi-line section only DialType, NumberOfReceive and the monitor
                    ' sound's Enable are checked, each against
                    ' objDefObject.MultiLinesSetting.CircuitParameter and reported with a
                    ' MultiLinesSetting_CircuitParameter_ constant.
                    With .CircuitParameter
                        If chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) = False Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_CircuitParameter_DialType)
                        End If
                        If chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) = False Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_CircuitParameter_NumberOfReceive)
                        End If
                        ' This CircuitMonitorSound is nested under
                        ' MultiLinesSetting.CircuitParameter, so it is a different object from the
                        ' one checked in the main CircuitParameter group.
                        With .CircuitMonitorSound
                            If chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                                setErrorItem(Fixed.FAX.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable)
                            End If
                        End With 'CircuitMonitorSound
                    End With 'CircuitParameter

                    ' On the checked side the group is MultiLinesFunction, while the definition
                    ' entries come from MultiLinesSetting.FunctionInfo and errors use the
                    ' MultiLinesSetting_Function_ prefix.
                    With .MultiLinesFunction
                        If chkDefineItem(.PcFaxSetting, objDefObject.MultiLinesSetting.FunctionInfo.PcFaxSetting) = False Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_Function_PcFaxSetting)
                        End If
                        If chkDefineItem(.NumberDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) = False Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_Function_NumberDisplay)
                        End If
                        If chkDefineItem(.NameDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NameDisplay) = False Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_Function_NameDisplay)
                        End If
                    End With 'MultiLinesFunction

                    With .LineSetting
                        ' Line2Setting is the only LineSetting field checked and the last check in
                        ' the function before the result is decided.
                        If chkDefineItem(.Line2Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) = False Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_LineSetting_Line2Setting)
                        End If
                    End With

                End With 'MultiLinesSetting


                '---------------------------------------------------------------------------------
            End With

            ' The result is decided only by whether the list holds any entries, not by a local
            ' flag, so whatever setErrorItem places in Validater.ErrorLists during this call
            ' decides the outcome.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If
            ' Reached when the list is empty after all checks; for example, if every chkDefineItem
            ' call returns True, no setErrorItem call runs, the list stays as Clear left it, and
            ' Valids returns True.
            Return True
        End Function
    End Class
End Namespace
