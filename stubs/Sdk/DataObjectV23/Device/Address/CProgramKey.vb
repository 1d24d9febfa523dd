' Stand-in for the host SDK's DataObjectV23 (Device.Address.CProgramKey, CProgramKeyCollection).
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

    ''' <summary>
    ''' One program-key slot: its number, name, destination, scan, job and fax settings, whether
    ''' its own scan and communication settings are used, and its edit state. A new object is an
    ''' empty slot (EditFlag NonData).
    ''' </summary>
    Public Class CProgramKey
        Inherits CDataObject(Of CProgramKey)

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData
        ''' <summary>The slot number ("001"); the slot sits at index number - 1.</summary>
        Public KeyNo As String = ""
        Public Name As String = ""
        ''' <summary>"True" when the key's own scan settings are used.</summary>
        Public EnableScanSetting As String = Boolean.FalseString
        ''' <summary>"True" when the key's own communication settings are used.</summary>
        Public EnableCommunicationSetting As String = Boolean.FalseString
        Public SendConfiguration As New CSendConfiguration
        Public ScanConfiguration As New CScanConfiguration
        Public JobCommonConfiguration As New CJobCommonConfiguration
        Public FaxConfiguration As New CFaxConfiguration

        ''' <summary>EnableScanSetting as a Boolean.</summary>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                Return CFlagText.IsTrue(EnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                EnableScanSetting = CFlagText.ToText(value)
            End Set
        End Property

        ''' <summary>EnableCommunicationSetting as a Boolean.</summary>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CFlagText.IsTrue(EnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                EnableCommunicationSetting = CFlagText.ToText(value)
            End Set
        End Property

        ''' <summary>The slot number as shown: three digits ("001").</summary>
        Public ReadOnly Property DispKeyNo() As String
            Get
                Return CFlagText.DispNo(KeyNo, 3)
            End Get
        End Property

        ''' <summary>The slot holds a valid key that stays: as loaded, new or changed.</summary>
        Public Function IsEntry() As Boolean
            Return CAddressState.IsEntry(EditFlag)
        End Function

        ''' <summary>The slot holds a key, valid or in error (not an empty or deleted slot).</summary>
        Public Function IsExist() As Boolean
            Return CAddressState.IsExist(EditFlag)
        End Function

        ''' <summary>The key is marked in error or as a duplicate.</summary>
        Public Function IsError() As Boolean
            Return CAddressState.IsError(EditFlag)
        End Function

        ''' <summary>The send mode, read from SendConfiguration.AddressInfo.SendMode.</summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Return SendConfiguration.AddressInfo.WhatIsMySendMode()
        End Function

        ''' <summary>The line, read from SendConfiguration.SendGroup.</summary>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            Return CFlagText.ToEnum(Of CEnumDefine.SendGroupType)(SendConfiguration.SendGroup)
        End Function

        ''' <summary>The model of the receiving machine, read from FaxConfiguration.NetworkFaxMode.Model.</summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Return CFlagText.ToEnum(Of CEnumDefine.TargetModelType)(FaxConfiguration.NetworkFaxMode.Model)
        End Function

        ''' <summary>
        ''' Makes this an empty slot again: every field back to a new object's value, but the edit
        ''' flag and the slot number (the number too when blnClearNo is True).
        ''' </summary>
        Public Sub SetDefault(Optional ByVal blnClearNo As Boolean = False)
            If blnClearNo Then
                ResetFields("EditFlag")
            Else
                ResetFields("EditFlag", "KeyNo")
            End If
        End Sub

    End Class

    Public Class CProgramKeyCollection
        Inherits CDataCollection(Of CProgramKey, CProgramKeyCollection)
    End Class

End Namespace
