' Shared helpers that map a fax admin setting type (CConst.TypeAdminSetting) to the matching child
' control of an MfpFaxSetting panel, or to the matching value in the device's permanent fax
' settings. InitControl first prepares every child control, using definition items from
' GetDefineItem and item lists from CAdmin. After that, GetDisplayData and GetDisplayValue read a
' child's current value or text, and GetDefaultData reads the same setting from a
' CDeviceAdminSetting object instead of the screen. VisibleTargetPanel shows a single child, and
' GUIToObject hands the write-back to the panel itself. The class keeps no state, so each call
' works only on the control and setting objects passed to it.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Preference
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Device.Capability

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' All members are Shared and no fields exist. Every public method dispatches on the same
    ''' thirteen fax setting types, so adding a fax setting means adding a case to each Select Case
    ''' below, including the one in GetDefineItem.
    ''' </summary>
    Public Class CFaxSetting

#Region "Private Method<FAX>"
        ''' <summary>
        ''' Get Control Type.
        ''' </summary>
        ''' <param name="objControl">control</param>
        ''' <returns>Control Type.</returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
            ' CType throws InvalidCastException when the control is not an MfpFaxSetting. A
            ' Nothing argument converts to Nothing, so the caller then fails with
            ' NullReferenceException on the first child access.
            Return CType(objControl, MfpFaxSetting)
        End Function
        ''' <summary>
        ''' Get Display Data.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="enmType">Type.</param>
        ''' <returns>Data from GUI.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Stays an empty string when enmType is not one of the thirteen fax types, so callers
            ' get "" rather than an error for a non-fax setting type.
            Dim strData As String = ""

            Dim objPrinterFax As MfpFaxSetting = GetControlType(objControl)
            ' Reads each child through GetValue, whereas GetDisplayValue reads the same children
            ' through GetText. The two methods list identical cases and must be kept in step.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strData = objPrinterFax.ctlFaxID.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strData = objPrinterFax.ctlFaxIdName.GetValue()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strData = objPrinterFax.ctlTtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strData = objPrinterFax.ctlRtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType
                    strData = objPrinterFax.ctlDialType.GetValue()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strData = objPrinterFax.ctlReceiveType.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strData = objPrinterFax.ctlNumberOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strData = objPrinterFax.ctlNumberOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strData = objPrinterFax.ctlIntervalOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strData = objPrinterFax.ctlAutoCircuitChange.GetValue()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strData = objPrinterFax.ctlAnsweringDevice.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strData = objPrinterFax.ctlSoundEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strData = objPrinterFax.ctlSoundVolume.GetValue()
            End Select
            ' Clearing the local variable only drops this method's reference; the panel and its
            ' children stay alive and unchanged.
            objPrinterFax = Nothing
            Return strData
        End Function
        ''' <summary>
        ''' Get Text Value.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="enmType">Type.t.</param>
        ''' <returns>Data from GUI.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Empty string is the result for any type not handled below, the same as in
            ' GetDisplayData.
            Dim strData As String = ""
            Dim objPrinterFax As MfpFaxSetting = GetControlType(objControl)

            ' Same dispatch as GetDisplayData, but each branch calls GetText instead of GetValue
            ' on the child control.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strData = objPrinterFax.ctlFaxID.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strData = objPrinterFax.ctlFaxIdName.GetText()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strData = objPrinterFax.ctlTtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strData = objPrinterFax.ctlRtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlDialType
                    strData = objPrinterFax.ctlDialType.GetText()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strData = objPrinterFax.ctlReceiveType.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strData = objPrinterFax.ctlNumberOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strData = objPrinterFax.ctlNumberOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strData = objPrinterFax.ctlIntervalOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strData = objPrinterFax.ctlAutoCircuitChange.GetText()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strData = objPrinterFax.ctlAnsweringDevice.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strData = objPrinterFax.ctlSoundEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strData = objPrinterFax.ctlSoundVolume.GetText()
            End Select
            objPrinterFax = Nothing
            Return strData
        End Function
        ''' <summary>
        ''' Get Control.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="enmType">Type.</param>
        ''' <returns>Control Detail.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            ' The cast happens before the Select, so a wrong control type fails even when enmType
            ' is not a fax type.
            Dim objPrinterFax As MfpFaxSetting = GetControlType(objControl)
            ' Each matching case returns the child control straight from inside the Select. The
            ' lines after End Select therefore run only for an unmatched type.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objPrinterFax.ctlFaxID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objPrinterFax.ctlFaxIdName
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objPrinterFax.ctlTtiInfo
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objPrinterFax.ctlRtiInfo
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objPrinterFax.ctlDialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objPrinterFax.ctlReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return objPrinterFax.ctlNumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objPrinterFax.ctlNumberOfRedial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objPrinterFax.ctlIntervalOfRedial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objPrinterFax.ctlAutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objPrinterFax.ctlAnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objPrinterFax.ctlSoundEnable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objPrinterFax.ctlSoundVolume
            End Select
            objPrinterFax = Nothing
            ' Nothing is returned for any type outside the fax set, so callers must check for
            ' Nothing before using the result as a control.
            Return Nothing
        End Function
        ''' <summary>
        ''' Get Default Data
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">Original Admin Setting.</param>
        ''' <param name="enmType">Type</param>
        ''' <param name="objControl">Control</param>
        ''' <returns>Default Data</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String

            ' Default result for an unmatched type is an empty string, matching GetDisplayData.
            Dim strData As String = ""

            ' Values come from the supplied CDeviceAdminSetting, not from the screen.
            ' PermanentSetting.Fax and the nested parts read below must be non-null for the chosen
            ' case.
            Dim objFax As CPermanentFax = objOriginalDeviceAdminSetting.PermanentSetting.Fax
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    ' FaxID.ID and FaxID.Name hold the identifier and its name as separate
                    ' properties, matching the separate ctlFaxID and ctlFaxIdName controls.
                    strData = objFax.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strData = objFax.FaxID.Name
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strData = objFax.Information.Tti
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strData = objFax.Information.Rti
                Case CConst.TypeAdminSetting.ctlDialType
                    ' The circuit parameter values from here to IntervalOfRedial are assigned to
                    ' strData directly, relying on VB conversion to String where the property type
                    ' differs.
                    strData = objFax.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strData = objFax.CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strData = objFax.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strData = objFax.CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strData = objFax.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    ' Auto circuit change is stored as three separate values but shown in one
                    ' control. The default is therefore built by that control's CreateValueList
                    ' from the change flag, the outer telephone sound flag and its call time. This
                    ' is the only branch that uses objControl, so for the other types the control
                    ' argument is not read.
                    Dim objCircuit As CCircuitParameter = objFax.CircuitParameter
                    ' objControl must be an MfpFaxSetting here, or GetControlType throws
                    ' InvalidCastException.
                    strData = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList( _
                                                                                objCircuit.IsAutoCircuitChange, _
                                                                                objCircuit.OuterTelephone.IsSound, _
                                                                                objCircuit.OuterTelephone.CallTime)
                    objCircuit = Nothing
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    ' Boolean.ToString yields "True" or "False", so a false flag becomes the
                    ' string "False".
                    strData = objFax.CircuitParameter.IsAnsweringDevice.ToString()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    ' Same Boolean-to-string form as the answering device case, taken from the
                    ' circuit monitor sound's IsEnable flag.
                    strData = objFax.CircuitParameter.CircuitMonitorSound.IsEnable.ToString()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strData = objFax.CircuitParameter.CircuitMonitorSound.Volume
            End Select
            objFax = Nothing
            Return strData
        End Function

        ''' <summary>
        ''' Visible Target Panel
        ''' </summary>
        ''' <param name="objControl">Control</param>
        ''' <param name="enmType">Type</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            ' Only the matching child is made visible. Nothing is hidden here, so children shown
            ' by earlier calls stay visible, and an unmatched type changes nothing.
            Dim objPrinterFax As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    objPrinterFax.ctlFaxID.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    objPrinterFax.ctlFaxIdName.Visible = True
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    objPrinterFax.ctlTtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    objPrinterFax.ctlRtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType
                    objPrinterFax.ctlDialType.Visible = True
                Case CConst.TypeAdminSetting.ctlReceiveType
                    objPrinterFax.ctlReceiveType.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    objPrinterFax.ctlNumberOfReceive.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    objPrinterFax.ctlNumberOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    objPrinterFax.ctlIntervalOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    objPrinterFax.ctlAutoCircuitChange.Visible = True
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    objPrinterFax.ctlAnsweringDevice.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    objPrinterFax.ctlSoundEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    objPrinterFax.ctlSoundVolume.Visible = True
            End Select
            objPrinterFax = Nothing
        End Sub

        ''' <summary>
        ''' GUI To Object
        ''' </summary>
        ''' <param name="objControl">objControl</param>
        ''' <param name="objDeviceAdminSetting">objDeviceAdminSetting</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' The panel's own GUIToObject performs the actual transfer from controls into the
            ' setting object. Passing ByRef lets that method replace the caller's
            ' CDeviceAdminSetting reference, not only change its contents.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
        ''' <summary>
        ''' Init Control.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="objParameterInfo">Parameter Info.</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            ' All thirteen children are initialised in one pass and share the panel's ToolTip1, in
            ' three kinds. Text inputs (FaxID, FaxIdName, NumberOfReceive, NumberOfRedial,
            ' IntervalOfRedial, SoundVolume) get a definition item, an allowed character class and
            ' two Boolean flags. The list controls (TtiInfo, RtiInfo, DialType, ReceiveType) get a
            ' definition item and an item list from CAdmin. AnsweringDevice and SoundEnable get
            ' the on and off messages from objParameterInfo and no definition item.
            Dim objPrinterFax As MfpFaxSetting = GetControlType(objControl)
            'U1 FaxID
            objPrinterFax.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), _
                                                     UserComponent.PsaInputText.ControlType.Number_Alphabet, _
                                                     objPrinterFax.ToolTip1, objParameterInfo, False, True)
            'U2 FaxIDName
            objPrinterFax.ctlFaxIdName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIdName), _
                                                         UserComponent.PsaInputText.ControlType.Number_Alphabet_Symbol, _
                                                         objPrinterFax.ToolTip1, objParameterInfo, False, True)
            'U3 TtiInfo
            objPrinterFax.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), _
                                                 Utility.CAdmin.GetTtiInfoItemList(), _
                                                 objPrinterFax.ToolTip1, objParameterInfo, True)
            'U4 Rti_Info
            objPrinterFax.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), _
                                                 Utility.CAdmin.GetRtiInfoItemList(), _
                                                 objPrinterFax.ToolTip1, objParameterInfo, True)
            'U5 DialType
            objPrinterFax.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), _
                                                 Utility.CAdmin.GetDialTypeItemList(), _
                                                 objPrinterFax.ToolTip1, objParameterInfo, True)
            'U6 ReceiveType
            objPrinterFax.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), _
                                                 Utility.CAdmin.GetReceiveTypeItemList(), _
                                                 objPrinterFax.ToolTip1, objParameterInfo, True)
            'U8 NumberOfReceive
            objPrinterFax.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive), _
                                                         UserComponent.PsaInputText.ControlType.Number, _
                                                         objPrinterFax.ToolTip1, objParameterInfo, False, True)
            'U9 NumberOfRedial
            objPrinterFax.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial), _
                                                         UserComponent.PsaInputText.ControlType.Number, _
                                                         objPrinterFax.ToolTip1, objParameterInfo, False, True)
            'U10 IntervalOfRedial
            objPrinterFax.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), _
                                                         UserComponent.PsaInputText.ControlType.Number, _
                                                         objPrinterFax.ToolTip1, objParameterInfo, False, True)
            'U11 AutoCircuitChange
            objPrinterFax.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), _
                                                           objPrinterFax.ToolTip1, objParameterInfo, True)
            'U12 Answering_Device
            objPrinterFax.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objPrinterFax.ToolTip1, objParameterInfo, True)
            'U13 Sound_Enable
            objPrinterFax.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objPrinterFax.ToolTip1, objParameterInfo, True)
            'U14 SoundVolume
            objPrinterFax.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), _
                                                         UserComponent.PsaInputText.ControlType.Number, _
                                                         objPrinterFax.ToolTip1, objParameterInfo, False, True)

            ' Only the local reference is cleared; the initialised children keep their settings on
            ' the panel.
            objPrinterFax = Nothing

        End Sub
        ''' <summary>
        ''' Get Define Item
        ''' </summary>
        ''' <param name="enmType">Type</param>
        ''' <returns>Define Item</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' Definition items come from DefDevicePermanentSetting_Fax rather than from any device
            ' data, so the same item is returned for a given type on every call.
            Dim objFax As CFax = DefDevicePermanentSetting_Fax

            ' Cases exist for all thirteen types, including AnsweringDevice and SoundEnable, even
            ' though InitControl initialises those two from objParameterInfo messages instead.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objFax.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objFax.FaxID.Name
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objFax.Information.Tti
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objFax.Information.Rti
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objFax.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objFax.CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return objFax.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objFax.CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objFax.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objFax.CircuitParameter.AutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objFax.CircuitParameter.AnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objFax.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objFax.CircuitParameter.CircuitMonitorSound.Volume
            End Select
            objFax = Nothing
            ' Reached only for a type outside the fax set, and then Nothing is returned instead of
            ' a CDefineItem.
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
