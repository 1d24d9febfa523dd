' Stand-in for the host SDK's DataConvertV23.UnityToUnity.V20toV23.DeviceManagement.CDeviceManagementInfo:
' a managed device's identity from the older backup format into the V2.3 one.
Imports DRADEVIO.bt.psa.v2.Standin
Imports BkV20 = DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports BkV23 = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement

Namespace DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.DeviceManagement

    Public NotInheritable Class CDeviceManagementInfo

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The older info's members copied into objTo, or into a new V2.3 info when objTo is
        ''' Nothing; returns that info. What only the V2.3 format has keeps objTo's values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal objFrom As BkV20.CBackupDeviceManagementInfo, ByVal objTo As BkV23.CBackupDeviceManagementInfo) As BkV23.CBackupDeviceManagementInfo
            If objTo Is Nothing Then objTo = New BkV23.CBackupDeviceManagementInfo
            CMemberCopy.CopyInto(objFrom, objTo)
            Return objTo
        End Function

    End Class

End Namespace
