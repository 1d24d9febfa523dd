Namespace GUI.Setting.Authentication.User.Template
''' <summary>
''' Lets the user pick the host's user template a new user starts from (FTemplateList over the
''' users' templates); the default template is selected first.
''' </summary>
Public Class FList
    Inherits FTemplateList(Of InterfaceDefine.Template.CUserTemplate)

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        Me.New(_ParameterInfo, _DeviceInfo, _ParameterInfo.FDeviceView.GetTemplate.UserTemplateList)
    End Sub

    Private Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                    ByVal colTemplateList As InterfaceDefine.Template.CUserTemplateCollection)
        MyBase.New(_ParameterInfo, _DeviceInfo, colTemplateList, colTemplateList.DefaultIndex, _
                   Function(objTemplate) objTemplate.Name, "User templates")
    End Sub
#End Region

End Class
End Namespace
