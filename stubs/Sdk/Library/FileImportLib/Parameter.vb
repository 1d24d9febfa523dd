' Stand-in for the host SDK's Library.FileImportLib.Data.Info.Parameter: the settings of a file
' import's request (older, V2.0 data format).
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant

Namespace DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter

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
        Public Ftp As Boolean = False
        Public Smb As Boolean = False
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

Namespace DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info

    ''' <summary>What the import found out about the file, for the caller that takes over.</summary>
    Public Class CImportData
        Public FileClass As Fixed.EFileClass = Fixed.EFileClass.TEXT
    End Class

End Namespace
