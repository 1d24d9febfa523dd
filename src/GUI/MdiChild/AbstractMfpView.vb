Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild
''' <summary>
''' Base of the screens the device window shows for its tree nodes. A screen is a user control
''' that the window docks into its view panel; it works on the device, management info and
''' parameter info it is built with.
''' </summary>
Public Class AbstractMfpView
    Inherits System.Windows.Forms.UserControl

#Region "Variable"
    ''' <summary>The management info of the device the window shows.</summary>
    Protected m_DeviceManagementInfo As CDeviceManagementInfo
    ''' <summary>The device whose data the screen shows and edits.</summary>
    Protected m_DeviceInfo As DataObjectV23.CDevice
    ''' <summary>The window's labels, list columns and tree state.</summary>
    Protected m_ParameterInfo As CParameterInfo
#End Region

#Region "Constructor"
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV23.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        m_DeviceManagementInfo = _DeviceManagementInfo
        m_DeviceInfo = _DeviceInfo
        m_ParameterInfo = _ParameterInfo
    End Sub
#End Region

End Class
End Namespace
