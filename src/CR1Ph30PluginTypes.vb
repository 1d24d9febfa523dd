''' <summary>
''' Lists the kinds of node in the plugin's function tree: device info, authentication, address, box
''' and administration, each with its sub-settings. PanelTypeNone is set explicitly to 0, and every
''' later member takes the previous value plus one, so inserting a member renumbers all the members
''' after it.
''' </summary>
Public Class CR1Ph30PluginTypes
    ''' <summary>
    ''' TreeNode Definition on Plugin
    ''' </summary>
    Public Enum FunctionTreeNodeType
        ''' <summary>
        ''' Because 0 is the default for an unset variable of this enum, an uninitialised value
        ''' reads as PanelTypeNone.
        ''' </summary>
        PanelTypeNone = 0

        DeviceInfoRootType
        DeviceSystemType
        DeviceCounterType

        AuthRootType
        AuthAccountType
        AuthUserType

        AddressRootType
        AddressSpeedDialType
        AddressGroupType
        AddressProgramType
        AddressTitleType
        AddressTextType
        AddressPrefixSuffixType

        BoxRootType

        AdminRootType
        AdminOnLineSupportType

        AdminScanType
        AdminFaxRootType
        AdminFaxMultiLineType

        'Add for SECURITY and POWER MANAGEMENT
        AdminSecurityRootType
        AdminPowerManageRootType
        AdminSleepSettingType
        AdminWeeklySettingType
        AdminOperatingDaySettingType

        'Add for NETWORK
        AdminNetworkRootType
        AdminDnsType
        AdminRawType

        AdminIpFilterRootType
        AdminIpFilterAdmissionType
        AdminIpFilterRejectionType


        AdminNetWareType
        AdminIppType
        AdminFtpType
        AdminSnmpType
        AdminSmbType
        AdminAppleTalkType
        AdminBonjourType

        AdminLdapType
        AdminLdapServer1Type
        AdminLdapServer2Type
        AdminLdapServer3Type
        AdminLdapServer4Type
        AdminLdapServer5Type

        ' BIZHUB_MANAGER
        AdminEMailSmtpType
        AdminEMailPopType
        AdminTcpSocketType

        AdminTimeCompensationType

        ' Include all function node.
        AdminAll
    End Enum

End Class
