' Stand-in for the host SDK's Plugin.InterfaceDefine.Transfer.CDragData: data carried between device
' windows (clipboard, drag and drop).

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Transfer

    Public Class CDragData

        ''' <summary>The data format version of the device the data was taken from.</summary>
        Public Enum ETransferDeviceType
            V20
            V23
            V31
        End Enum

    End Class

End Namespace
