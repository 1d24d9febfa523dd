' Stand-in for the host SDK's Plugin.InterfaceDefine.CEnumDefine: the functions a plug-in loads and
' writes, and where a function's data was loaded from. BackupV23's CEnumDefine uses the same names
' (the plug-in maps one to the other by name).

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    Public Class CEnumDefine

        ''' <summary>A function of the device, as the host manages its loading and writing.</summary>
        Public Enum EFunction
            ''' <summary>The device's identity and information (model, addresses, status).</summary>
            ProductInfo
            ''' <summary>The address book (speed dials, groups, program keys, titles, texts).</summary>
            Address
            ''' <summary>User authentication and account tracking.</summary>
            UserAuth
            ''' <summary>The administrator settings.</summary>
            Admin
        End Enum

        ''' <summary>Where a function's data was last loaded from.</summary>
        Public Enum ELoadOption
            ''' <summary>Read from the device itself.</summary>
            Device
            ''' <summary>Read from the host's cache file.</summary>
            Cache
        End Enum

    End Class

End Namespace
