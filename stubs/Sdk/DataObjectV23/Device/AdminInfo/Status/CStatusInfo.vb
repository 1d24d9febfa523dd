' Stand-in for the host SDK's DataObjectV23 (Device.AdminInfo.Status: the device's current status).
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Status

    ''' <summary>The device's current status.</summary>
    Public Class CStatusInfo
        Inherits CDataObject(Of CStatusInfo)

        Public PrinterStatus As New CPrinterStatus
        Public ScannerStatus As New CScannerStatus
        Public SystemStatus As New CSystemStatus
        Public PowerStatus As New CPowerStatus

    End Class

    ''' <summary>The printer unit's state.</summary>
    Public Class CPrinterStatus
        Inherits CDataObject(Of CPrinterStatus)

        Public Enum EDevicePrinterStatus
            未定義
            ストップ
            スタンバイ
            プリントジョブ中
            プリントジョブ中止中
            プリントジョブ中止
            ジャム中
            プリントユニットエラー
        End Enum

        Public StatusByEnum As EDevicePrinterStatus = EDevicePrinterStatus.未定義

        ''' <summary>The state as text, for display.</summary>
        Public Function GetStatusDisplayString() As String
            Return StatusByEnum.ToString()
        End Function

    End Class

    ''' <summary>The scanner unit's state.</summary>
    Public Class CScannerStatus
        Inherits CDataObject(Of CScannerStatus)

        Public Enum EDeviceScannerStatus
            未定義
            ストップ
            スタンバイ
            スキャンジョブ中
            スキャンジョブ中止中
            スキャンジョブ中止
            ジャム中
            プリントユニットエラー
        End Enum

        Public StatusByEnum As EDeviceScannerStatus = EDeviceScannerStatus.未定義

        ''' <summary>The state as text, for display.</summary>
        Public Function GetStatusDisplayString() As String
            Return StatusByEnum.ToString()
        End Function

    End Class

    ''' <summary>The device's system modes, each "True" or "False" ("" when not known).</summary>
    Public Class CSystemStatus
        Inherits CDataObject(Of CSystemStatus)

        Public ServiceMode As String = ""
        Public AdminMode As String = ""
        Public DeviceLock As String = ""
        Public TwainLock As String = ""
        Public ProgramUpdate As String = ""
        Public Interrupt As String = ""

    End Class

    ''' <summary>The device's power state, each "True" or "False" ("" when not known).</summary>
    Public Class CPowerStatus
        Inherits CDataObject(Of CPowerStatus)

        Public SubPower As String = ""
        Public Sleep As String = ""
        Public LowPower As String = ""

    End Class

End Namespace
