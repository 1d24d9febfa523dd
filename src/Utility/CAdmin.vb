Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library

Namespace Utility
    ''' <summary>
    ''' Shared helpers around the administrator settings. The data object of the same name
    ''' (AdminSetting.Permanent.CAdmin) is shadowed by this class, so that type is written out in
    ''' full.
    ''' </summary>
    Public Class CAdmin

#Region "定数"
        ''' <summary>The days of the weekly timer, in the order the device keeps them.</summary>
        Private Shared ReadOnly WEEK_DAYS() As String = {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}
        ''' <summary>The LDAP servers the tree shows (LDAP server 1 to 5).</summary>
        Private Const LDAP_SERVER_COUNT As Integer = 5
#End Region

#Region "デフォルト設定"
        ''' <summary>
        ''' Fills the slots the administrator screens show per entry and a device may leave out:
        ''' the seven days of the weekly timer (Sun to Sat) and the five LDAP servers (Index 1 to
        ''' 5), each a new entry with its default values. Slots the device has are kept as they are.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objDeviceAdminSetting As CDeviceAdminSetting)
            With objDeviceAdminSetting.PermanentSetting.WeeklyTimer.WeeklyTimerSettingList
                For intIndex As Integer = .Count To WEEK_DAYS.Length - 1
                    Dim objWeeklyTimerSetting As New CWeeklyTimerSetting
                    objWeeklyTimerSetting.Week = WEEK_DAYS(intIndex)
                    .Add(objWeeklyTimerSetting)
                Next
            End With
            With objDeviceAdminSetting.NetworkSetting.Ldap.ServerList
                For intIndex As Integer = .Count To LDAP_SERVER_COUNT - 1
                    Dim objLdapServer As New CLdapServer
                    objLdapServer.Index = CStr(intIndex + 1)
                    .Add(objLdapServer)
                Next
            End With
        End Sub
#End Region

#Region "SMB"
        ''' <summary>
        ''' The Windows network names go to the device in capitals: the work group and the host
        ''' name are upper-cased; the other fields are left as they are.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal objWindowsNetwork As AdminSetting.Network.CWindowsNetwork)
            objWindowsNetwork.WorkGroup = CStringUtil.ConvertToUpper(objWindowsNetwork.WorkGroup)
            objWindowsNetwork.Host = CStringUtil.ConvertToUpper(objWindowsNetwork.Host)
        End Sub
#End Region

#Region "EnumerationItemListクラス"

#Region "ダイヤル種別 ItemList"
        Public Shared Function GetDialTypeItemList() As ArrayList
            Dim objItemList As New ArrayList
            With objItemList
                .Add(New CComboBoxListItem("Tone", CResource.GetResource("DialType_Tone")))
                .Add(New CComboBoxListItem("Pulse", CResource.GetResource("DialType_Pulse")))
            End With
            Return objItemList
        End Function
#End Region

#Region "受信方式 ItemList"
        Public Shared Function GetReceiveTypeItemList() As ArrayList
            Dim objItemList As New ArrayList
            With objItemList
                .Add(New CComboBoxListItem("Auto", CResource.GetResource("ReceiveType_Auto")))
                .Add(New CComboBoxListItem("Manual", CResource.GetResource("ReceiveType_Manual")))
            End With
            Return objItemList
        End Function
#End Region

#Region "発信元記録 ItemList"
        Public Shared Function GetTtiInfoItemList() As ArrayList
            Dim objItemList As New ArrayList
            With objItemList
                .Add(New CComboBoxListItem("Outside", CResource.GetResource("TtiInfo_Outside")))
                .Add(New CComboBoxListItem("Inside", CResource.GetResource("TtiInfo_Inside")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("TtiInfo_Off")))
            End With
            Return objItemList
        End Function
#End Region

#Region "受信記録 ItemList"
        Public Shared Function GetRtiInfoItemList() As ArrayList
            Dim objItemList As New ArrayList
            With objItemList
                .Add(New CComboBoxListItem("On", CResource.GetResource("RtiInfo_On")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("RtiInfo_Off")))
            End With
            Return objItemList
        End Function
#End Region

#End Region

    End Class
End Namespace
