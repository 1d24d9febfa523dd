' Stand-in for the host SDK's Library.DeviceImportLib.Data (CRequest, CResult, Info.Parameter): an
' import from an older device's request and result.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter

Namespace DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter

    ''' <summary>The caller's window and texts.</summary>
    Public Class CCommonSetting
        ''' <summary>The window that owns the import's dialogs.</summary>
        Public ParentForm As Form
        Public MessageBoxTitle As String = ""
        Public HelpPath As String = ""
        ''' <summary>The device is a model for Japan.</summary>
        Public IsJapan As Boolean = False
    End Class

    ''' <summary>How many entries may be imported (see <see cref="Fixed.ELimit"/>).</summary>
    Public Class CImportLimitSetting
        Public Limit As Fixed.ELimit = Fixed.ELimit.ListCountOnly
        Public ListStartRowCount As Integer = 0
        Public ListSelectRowCount As Integer = 0
        Public LimitMaxRowCount As Integer = 0
    End Class

    ''' <summary>The send modes the device takes; IsJapan: a model for Japan (its search keys).</summary>
    Public Class CSendModeOptions
        Public Email As Boolean = False
        Public IFax As Boolean = False
        Public Fax As Boolean = False
        ''' <summary>The device has a second fax line (kept; a speed dial names no line).</summary>
        Public FAX2Support As Boolean = False
        Public FTP As Boolean = False
        Public SMB As Boolean = False
        ''' <summary>Scanner use (kept; box destinations are never imported).</summary>
        Public Scanner As Boolean = False
        Public IsJapan As Boolean = False
    End Class

    ''' <summary>What a speed-dial import asks for.</summary>
    Public Class CAbbrRequestItems
        Public SendModeOptions As New CSendModeOptions
        Public AutoChange As Boolean = False
    End Class

    ''' <summary>What an account import asks for: the mode and the keys (passwords or names) the device has.</summary>
    Public Class CTrackRequestItems
        Public TrackTypePassword As Boolean = False
        Public KeyList As New List(Of String)
    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data

    ''' <summary>What to import, and how much.</summary>
    Public Class CRequest
        Public CommonSetting As New CCommonSetting
        Public ImportLimitSetting As New CImportLimitSetting
        Public ImportItem As Fixed.EImportItem = Fixed.EImportItem.Addresses
        Public AbbrRequestItems As New CAbbrRequestItems
        Public TrackRequestItems As New CTrackRequestItems
    End Class

    ''' <summary>How the import ended, and the entries imported (older format, DataObject.DeviceData).</summary>
    Public Class CResult
        Public Status As Fixed.EStatus = Fixed.EStatus.NG
        Public LimitListSelect As Fixed.ELimitListSelect = Fixed.ELimitListSelect.All
        Public DataObject As New DRADEVIO.bt.psa.v2.DataObject.CDevice
    End Class

End Namespace
