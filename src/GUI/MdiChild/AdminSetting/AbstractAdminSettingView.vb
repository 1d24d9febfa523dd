Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.MdiChild.AdminSetting.Common

Namespace GUI.MdiChild.AdminSetting
''' <summary>
''' Base of the administrator setting screens: the section of one tree node (CAdminSection) in a
''' property grid, edited in place in the device's data (DeviceData), and below it the items its
''' definition check refuses. After each change the tree is updated, which reviews the screen.
''' The group screens only show their children's settings.
''' </summary>
Public Class AbstractAdminSettingView
    Inherits AbstractMfpView

#Region "Variable"
    ''' <summary>The tree node the screen is for.</summary>
    Private myFunctionType As CR1Ph30PluginTypes.FunctionTreeNodeType
    ''' <summary>The lines of the failed items of the last review.</summary>
    Private myErrorLists As New ArrayList
#End Region

#Region "Constructor"
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo, ByVal _FunctionType As CR1Ph30PluginTypes.FunctionTreeNodeType)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        myFunctionType = _FunctionType
        myInit()
    End Sub
#End Region

#Region "初期処理"
    Private Sub myInit()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        lblTitle.Text = m_ParameterInfo.FunctionStringArray(Array.IndexOf(m_ParameterInfo.FunctionValueArray, myFunctionType))
        ResetObjectToGUI(m_DeviceInfo.DeviceData.DeviceAdminSetting)
    End Sub
#End Region

#Region "Public method"
    ''' <summary>Shows the node's section of the given administrator settings.</summary>
    Public Sub ResetObjectToGUI(ByVal objDeviceAdminSetting As CDeviceAdminSetting)
        pgdSetting.SelectedObject = New CSettingObject(CAdminSection.GetParts(myFunctionType, objDeviceAdminSetting), _
                                                       CAdminSection.IsReadOnly(myFunctionType))
    End Sub

    ''' <summary>
    ''' The node's edit state (NoEditData, UpdateData or OnError), with the refused items shown
    ''' below the grid. A group screen shows its children's settings anew.
    ''' </summary>
    Public Function ReviewSubItem() As CEnumDefine.EEditFlag
        Dim enmEditFlag As CEnumDefine.EEditFlag = CAdminSection.GetEditFlag(myFunctionType, m_DeviceInfo, myErrorLists)
        lblError.Text = String.Join(vbCrLf, DirectCast(myErrorLists.ToArray(GetType(String)), String()))
        If CAdminSection.IsReadOnly(myFunctionType) Then
            pgdSetting.Refresh()
        End If
        Return enmEditFlag
    End Function
#End Region

#Region "イベント"
    Private Sub pgdSetting_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles pgdSetting.PropertyValueChanged
        m_ParameterInfo.UpdateTree(m_DeviceInfo)
    End Sub
#End Region

End Class
End Namespace
