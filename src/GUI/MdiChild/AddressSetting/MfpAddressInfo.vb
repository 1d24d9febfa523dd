Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' The address book's root screen: how many speed dials, groups and program keys are registered
''' out of the slots the device has.
''' </summary>
Public Class MfpAddressInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' The base constructor stores the device, management info and parameter info before
    ''' InitializeComponent runs, so myInit and the Load handler can rely on them.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        myInit()
    End Sub

#Region "初期処理"
    Private Sub myInit()
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        Library.CFormUtility.SetListViewStyle(lstAddressInfo, Nothing, Nothing, False)
        ' The list columns come from the CDeviceSystemInfo column set, not from the designer.
        Utility.CDeviceSystemInfo.ResetListColumns(Utility.CDeviceSystemInfo.CreateListColumns(), lstAddressInfo)
    End Sub
#End Region

#Region "イベント"
    Private Sub MfpAddressInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The list is filled only once the control loads.
        DispData()
    End Sub
#End Region

#Region "表示"
    ''' <summary>
    ''' Fills the list anew: one row per address list, "registered / slots". UpdateTree calls it
    ''' after every change.
    ''' </summary>
    Public Sub DispData()
        ' The same three counters are reused for every address list; only the registered count is
        ' shown, while the empty and error counts are ignored.
        Dim intEntry As Integer
        Dim intEmpty As Integer
        Dim intError As Integer

        ' Clearing first lets repeated calls rebuild the list instead of appending duplicate rows.
        lstAddressInfo.Items.Clear()
        With m_DeviceInfo.DeviceData.Address
            Utility.CAbbr.DataCount(.AbbrCollection, intEntry, intEmpty, intError)
            ' The slot total is the collection's full Count, so 5 registered entries in a
            ' 200-entry collection shows "5 / 200".
            AddRow(CParameterInfo.TreeItem_AddressSetting, intEntry, .AbbrCollection.Count)
            Utility.CGroupAbbr.DataCount(.GroupAbbrCollection, intEntry, intEmpty, intError)
            AddRow(CParameterInfo.TreeItem_GroupSetting, intEntry, .GroupAbbrCollection.Count)
            Utility.CProgramKey.DataCount(.ProgramKeyCollection, intEntry, intEmpty, intError)
            AddRow(CParameterInfo.TreeItem_ProgramKeySetting, intEntry, .ProgramKeyCollection.Count)
        End With
    End Sub

    Private Sub AddRow(ByVal intTreeItem As Integer, ByVal intEntry As Integer, ByVal intCount As Integer)
        ' The row label is the tree item's entry in FunctionStringArray.
        Dim objItem As ListViewItem = lstAddressInfo.Items.Add(m_ParameterInfo.FunctionStringArray(intTreeItem))
        objItem.SubItems.Add(intEntry.ToString() & " / " & intCount.ToString())
    End Sub
#End Region

End Class
End Namespace
