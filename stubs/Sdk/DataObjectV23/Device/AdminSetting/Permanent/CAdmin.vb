' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Permanent.CAdmin): the
' administrator's contact details.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

    ''' <summary>The administrator's name, extension number and e-mail address.</summary>
    Public Class CAdmin
        Inherits CDataObject(Of CAdmin)

        Public Name As String = ""
        Public InternalTelephone As String = ""
        Public Address As String = ""

    End Class

End Namespace
