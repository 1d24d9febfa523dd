' Stand-in for the host SDK's Plugin.InterfaceDefine.IDevice and IExecutableTask: a device's data in
' any format version, and a task the host runs without a window (bulk copy, confirmation).

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>A device's data, of whichever format version (DataObjectV23.CDevice, DataObject.CDevice).</summary>
    Public Interface IDevice
    End Interface

    ''' <summary>A task the host runs on its own: True when it succeeded.</summary>
    Public Interface IExecutableTask
        Function Execute() As Boolean
    End Interface

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23

    Partial Public Class CDevice
        Implements Plugin.InterfaceDefine.IDevice
    End Class

End Namespace
