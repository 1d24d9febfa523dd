' Stand-in for the host SDK's Library.LDAPImportLib.Data (CRequest, CResult, Info.Parameter): a
' directory import's request and result.
Imports DRADEVIO.bt.psa.v2.Library.LDAPImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.LDAPImportLib.Data.Info.Parameter

Namespace DRADEVIO.bt.psa.v2.Library.LDAPImportLib.Data.Info.Parameter

    ''' <summary>The caller's window and texts, and where the directory settings are kept.</summary>
    Public Class CCommonSetting
        ''' <summary>The window that owns the import's dialogs.</summary>
        Public ParentForm As Form
        Public MessageBoxTitle As String = ""
        Public HelpPath As String = ""
        Public RegistryHKEYPlace As Fixed.ERegistryHKEYPlace = Fixed.ERegistryHKEYPlace.HKEY_LOCAL_MACHINE
        ''' <summary>The registry key of the directory settings, below the hive (kept, not read by the stand-in).</summary>
        Public RegistryPath As String = ""
        ''' <summary>The device is a model for Japan.</summary>
        Public IsJapan As Boolean = False
    End Class

    ''' <summary>How many entries may be imported (see <see cref="Fixed.ELimit"/>).</summary>
    Public Class CImportLimitSetting
        Public Limit As Fixed.ELimit = Fixed.ELimit.WITH_LIMIT_MAX_ROW_COUNT
        Public ListStartRowCount As Integer = 0
        Public ListSelectRowCount As Integer = 0
        Public LimitMaxRowCount As Integer = 0
    End Class

    ''' <summary>The send modes the device takes.</summary>
    Public Class CSendModeOptions
        Public Email As Boolean = False
        Public IFax As Boolean = False
        Public Fax As Boolean = False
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

    ''' <summary>What a user import asks for: the device's settings and the user names it has.</summary>
    Public Class CUserRequestItems
        Public AuthTypeServer As Boolean = False
        Public TrackOnWith As Boolean = False
        Public KeyList As New List(Of String)
    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.Library.LDAPImportLib.Data

    ''' <summary>What to import, and how much.</summary>
    Public Class CRequest
        Public CommonSetting As New CCommonSetting
        Public ImportLimitSetting As New CImportLimitSetting
        Public ImportItem As Fixed.EImportItem = Fixed.EImportItem.ADDRESS
        Public AbbrRequestItems As New CAbbrRequestItems
        Public TrackRequestItems As New CTrackRequestItems
        Public UserRequestItems As New CUserRequestItems
    End Class

    ''' <summary>How the import ended, and the entries imported (older format, DataObject.DeviceData).</summary>
    Public Class CResult
        Public Status As Fixed.EStatus = Fixed.EStatus.FAILED
        Public LimitListSelect As Fixed.ELimitListSelect = Fixed.ELimitListSelect.SELECT_START_ROW_OFF
        Public DataObject As New DRADEVIO.bt.psa.v2.DataObject.CDevice
    End Class

End Namespace
