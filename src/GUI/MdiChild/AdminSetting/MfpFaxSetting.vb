Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AdminSetting.Common.Process

Namespace GUI.MdiChild.AdminSetting
''' <summary>
''' The fax node's screen: the fax items CFaxSetting maps (fax ID and name, sender and receiver
''' records, dial and receive type, rings, redials, automatic line switch, answering device,
''' line monitor sound), shown with the device's values. A change goes at once into the device's
''' data (DeviceData) and the tree is updated; the items the fax definitions refuse are listed
''' below.
''' </summary>
Public Class MfpFaxSetting
    Inherits AbstractMfpView

#Region "Variable"
    ''' <summary>The lines of the failed items of the last review.</summary>
    Private myErrorLists As New ArrayList
    ''' <summary>True while the screen shows values, so the controls' changes are not taken as edits.</summary>
    Private myIsDisplaying As Boolean = False
#End Region

#Region "Constructor"
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        myInit()
    End Sub
#End Region

#Region "初期処理"
    Private Sub myInit()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        lblTitle.Text = m_ParameterInfo.FunctionStringArray(CParameterInfo.TreeItem_FaxRoot)
        CFaxSetting.InitControl(Me, m_ParameterInfo)
        DispData()
    End Sub
#End Region

#Region "表示"
    ''' <summary>Shows every item with the value the device's data holds.</summary>
    Private Sub DispData()
        myIsDisplaying = True
        For Each enmType As CConst.TypeAdminSetting In [Enum].GetValues(GetType(CConst.TypeAdminSetting))
            Dim objControl As Object = CFaxSetting.GetControl(Me, enmType)
            objControl.SetValue(CFaxSetting.GetDefaultData(m_DeviceInfo.DeviceData.DeviceAdminSetting, enmType, Me))
            CFaxSetting.VisibleTargetPanel(Me, enmType)
        Next
        myIsDisplaying = False
    End Sub
#End Region

#Region "Public method"
    ''' <summary>Writes the items into the fax settings of objDeviceAdminSetting.</summary>
    Public Sub GUIToObject(ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        With objDeviceAdminSetting.PermanentSetting.Fax
            .FaxID.ID = ctlFaxID.GetValue()
            .FaxID.Name = ctlFaxIdName.GetValue()
            .Information.Tti = ctlTtiInfo.GetValue()
            .Information.Rti = ctlRtiInfo.GetValue()
            With .CircuitParameter
                .DialType = ctlDialType.GetValue()
                .ReceiveType = ctlReceiveType.GetValue()
                .NumberOfReceive = ctlNumberOfReceive.GetValue()
                .NumberOfReDial = ctlNumberOfRedial.GetValue()
                .IntervalOfReDial = ctlIntervalOfRedial.GetValue()
                Dim strParts() As String = ctlAutoCircuitChange.GetValue().Split(Common.Controls.UCtlAdminAutoCircuitChange.SEPARATOR)
                .AutoCircuitChange = strParts(0)
                .OuterTelephone.Sound = strParts(1)
                .OuterTelephone.CallTime = strParts(2)
                .AnsweringDevice = ctlAnsweringDevice.GetValue()
                .CircuitMonitorSound.Enable = ctlSoundEnable.GetValue()
                .CircuitMonitorSound.Volume = ctlSoundVolume.GetValue()
            End With
        End With
    End Sub

    ''' <summary>The fax node's edit state (NoEditData, UpdateData or OnError), with the refused items shown.</summary>
    Public Function ReviewSubItem() As CEnumDefine.EEditFlag
        Dim enmEditFlag As CEnumDefine.EEditFlag = CAdminSection.GetEditFlag(CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxRootType, m_DeviceInfo, myErrorLists)
        lblError.Text = String.Join(vbCrLf, DirectCast(myErrorLists.ToArray(GetType(String)), String()))
        Return enmEditFlag
    End Function
#End Region

#Region "イベント"
    Private Sub ctl_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
            ctlFaxID.ValueChanged, ctlFaxIdName.ValueChanged, ctlTtiInfo.ValueChanged, ctlRtiInfo.ValueChanged, _
            ctlDialType.ValueChanged, ctlReceiveType.ValueChanged, ctlNumberOfReceive.ValueChanged, _
            ctlNumberOfRedial.ValueChanged, ctlIntervalOfRedial.ValueChanged, ctlAutoCircuitChange.ValueChanged, _
            ctlAnsweringDevice.ValueChanged, ctlSoundEnable.ValueChanged, ctlSoundVolume.ValueChanged
        If myIsDisplaying Then
            Return
        End If
        CFaxSetting.GUIToObject(Me, m_DeviceInfo.DeviceData.DeviceAdminSetting)
        m_ParameterInfo.UpdateTree(m_DeviceInfo)
    End Sub
#End Region

End Class
End Namespace
