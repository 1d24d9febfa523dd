Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' The device's system screen: the fax options it has, and its model and firmware version. Both
''' lists are filled once, on Load.
''' </summary>
Public Class MfpSystemInfo
    Inherits AbstractMfpView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' Runs after InitializeComponent because it styles ToolTip1, lstOption and lstFWVersion,
        ' which the designer code creates.
        myInit()
    End Sub

#Region "初期処理"
    Private Sub myInit()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetListViewStyle(lstOption, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstFWVersion, Nothing, Nothing, False)
        ' Column headers come from the parameter info's column definitions. They are set before
        ' Load adds any rows, so each row's subitem falls into the second column.
        Utility.CDeviceSystemInfo.ResetListColumns(m_ParameterInfo.DeviceOptionInfoColumn, lstOption)
        Utility.CDeviceSystemInfo.ResetListColumns(m_ParameterInfo.DeviceFWVersionInfoColumn, lstFWVersion)
    End Sub
#End Region

#Region "イベント"
    Private Sub MfpSystemInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load fires once per form. updateDisplay never clears the lists, so calling it a second
        ' time would append duplicate rows.
        updateDisplay()
    End Sub
#End Region

#Region "表示"
    Private Sub updateDisplay()
        With m_ParameterInfo
            ' Adds five option rows in a fixed order: the name comes from GetSendModeName or the
            ' resource Option_Fax2nd, and the support flag from the matching IsSupport call on
            ' m_DeviceInfo.
            AddRow(lstOption, .GetSendModeName("Fax", CParameterInfo.AbbrType.SpeedDial, True), .IsSupportFax(m_DeviceInfo, ""))
            AddRow(lstOption, CResource.GetResource("Option_Fax2nd", "", ""), .IsSupportFax2nd(m_DeviceInfo, ""))
            AddRow(lstOption, .GetSendModeName("Ifax", CParameterInfo.AbbrType.SpeedDial, True), .IsSupportIfax(m_DeviceInfo))
            AddRow(lstOption, .GetSendModeName("SipFax", CParameterInfo.AbbrType.SpeedDial, True), .IsSupportSipFax(m_DeviceInfo))
            AddRow(lstOption, .GetSendModeName("IPAddressFax", CParameterInfo.AbbrType.SpeedDial, True), .IsSupportIPAddressFax(m_DeviceInfo))
        End With

        ' Items.Add returns the new row, so its first subitem lands in the value column. objItem
        ' is then reused for the firmware row.
        Dim objItem As ListViewItem = lstFWVersion.Items.Add(CResource.GetResource("Message_ModelName", "", ""))
        objItem.SubItems.Add(m_DeviceInfo.ModelName)
        objItem = lstFWVersion.Items.Add(CResource.GetResource("Message_FWVersion", "", ""))
        objItem.SubItems.Add(m_DeviceInfo.FWVersion)
    End Sub

    ''' <summary>One option row: its name and whether the device has it.</summary>
    Private Sub AddRow(ByVal lstTarget As ListView, ByVal strName As String, ByVal blnSupport As Boolean)
        Dim objItem As ListViewItem = lstTarget.Items.Add(strName)
        ' The flag becomes text here: True gives EnabledMessage and False gives DisabledMessage,
        ' so every option row shows one of those two strings.
        If blnSupport Then
            objItem.SubItems.Add(m_ParameterInfo.EnabledMessage)
        Else
            objItem.SubItems.Add(m_ParameterInfo.DisabledMessage)
        End If
    End Sub
#End Region

End Class
End Namespace
