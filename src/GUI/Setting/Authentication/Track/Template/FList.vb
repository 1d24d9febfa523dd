Namespace GUI.Setting.Authentication.Track.Template
''' <summary>
''' Lets the user pick the host's account template a new account starts from (FTemplateList over the
''' accounts' templates); the default template is selected first.
''' </summary>
Public Class FList
    Inherits FTemplateList(Of InterfaceDefine.Template.CTrackTemplate)

#Region "Constructor"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice)
        Me.New(_ParameterInfo, _DeviceInfo, _ParameterInfo.FDeviceView.GetTemplate.TrackTemplateList)
    End Sub

    Private Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                    ByVal colTemplateList As InterfaceDefine.Template.CTrackTemplateCollection)
        MyBase.New(_ParameterInfo, _DeviceInfo, colTemplateList, colTemplateList.DefaultIndex, _
                   Function(objTemplate) objTemplate.Name, "Account templates")
    End Sub
#End Region

End Class
End Namespace
