' Stand-in for the host SDK's Plugin.InterfaceDefine.Template: the host's templates for new accounts
' (tracks) and users, kept in the older (V20) data format.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template

    ''' <summary>
    ''' The templates a new account or user starts from: the lists, the default of each, and
    ''' whether the default is used without asking (AutoApply).
    ''' </summary>
    Public Class CTemplate
        Inherits CDataObject(Of CTemplate)

        Public TrackTemplateAutoApply As Boolean = False
        Public TrackTemplateList As New CTrackTemplateCollection
        Public UserTemplateAutoApply As Boolean = False
        Public UserTemplateList As New CUserTemplateCollection

    End Class

    ''' <summary>A named account template.</summary>
    Public Class CTrackTemplate
        Inherits CDataObject(Of CTrackTemplate)

        Public Name As String = ""
        Public Template As New DataObject.Device.UserAuth.CTrackInfo

    End Class

    Public Class CTrackTemplateCollection
        Inherits CDataCollection(Of CTrackTemplate, CTrackTemplateCollection)

        ''' <summary>The index of the default template.</summary>
        Public DefaultIndex As Integer = 0

    End Class

    ''' <summary>A named user template.</summary>
    Public Class CUserTemplate
        Inherits CDataObject(Of CUserTemplate)

        Public Name As String = ""
        Public Template As New DataObject.Device.UserAuth.CUserInfo

    End Class

    Public Class CUserTemplateCollection
        Inherits CDataCollection(Of CUserTemplate, CUserTemplateCollection)

        ''' <summary>The index of the default template.</summary>
        Public DefaultIndex As Integer = 0

    End Class

End Namespace
