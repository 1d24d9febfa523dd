' Stand-in for the host SDK's DataObjectV23 (Device.Address.CAbbr, CAbbrCollection).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

    ''' <summary>
    ''' One speed-dial slot: its number, name, destination and fax settings, and its edit state. A
    ''' new object is an empty slot (EditFlag NonData).
    ''' </summary>
    Public Class CAbbr
        Inherits CDataObject(Of CAbbr)

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData
        ''' <summary>The slot number ("001"); the slot sits at index number - 1.</summary>
        Public AbbrNo As String = ""
        Public Name As String = ""
        Public SearchKey As String = ""
        ''' <summary>"True" when the entry is on the frequently used list.</summary>
        Public WellUse As String = Boolean.FalseString
        Public SendConfiguration As New CSendConfiguration
        Public FaxConfiguration As New CFaxConfiguration

        ''' <summary>The slot number as shown: four digits ("0001").</summary>
        Public ReadOnly Property DispAbbrNo() As String
            Get
                Return CFlagText.DispNo(AbbrNo, 4)
            End Get
        End Property

        ''' <summary>The slot holds a valid entry that stays: as loaded, new or changed.</summary>
        Public Function IsEntry() As Boolean
            Return CAddressState.IsEntry(EditFlag)
        End Function

        ''' <summary>The slot holds an entry, valid or in error (not an empty or deleted slot).</summary>
        Public Function IsExist() As Boolean
            Return CAddressState.IsExist(EditFlag)
        End Function

        ''' <summary>The entry is marked in error or as a duplicate.</summary>
        Public Function IsError() As Boolean
            Return CAddressState.IsError(EditFlag)
        End Function

        ''' <summary>The entry sends to a box.</summary>
        Public Function IsSendModeTypeBox() As Boolean
            Return WhatIsMySendMode() = CEnumDefine.SendModeType.Box
        End Function

        ''' <summary>The send mode, read from SendConfiguration.AddressInfo.SendMode.</summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Return SendConfiguration.AddressInfo.WhatIsMySendMode()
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
                ResetFields("EditFlag", "AbbrNo")
            End If
        End Sub

    End Class

    Public Class CAbbrCollection
        Inherits CDataCollection(Of CAbbr, CAbbrCollection)
    End Class

    ''' <summary>
    ''' Stand-in helper (not an SDK name): what the edit flag of an address-book slot says about it.
    ''' </summary>
    Friend NotInheritable Class CAddressState

        Private Sub New()
        End Sub

        ''' <summary>A valid entry that stays: as loaded, new or changed.</summary>
        Public Shared Function IsEntry(ByVal enmFlag As CEnumDefine.EEditFlag) As Boolean
            Return enmFlag = CEnumDefine.EEditFlag.NoEditData OrElse enmFlag = CEnumDefine.EEditFlag.CreateData _
                OrElse enmFlag = CEnumDefine.EEditFlag.UpdateData
        End Function

        ''' <summary>An entry in error or a duplicate.</summary>
        Public Shared Function IsError(ByVal enmFlag As CEnumDefine.EEditFlag) As Boolean
            Return CDeep.IsErrorFlag(enmFlag.ToString())
        End Function

        ''' <summary>An entry, valid or in error: not an empty slot nor one marked to delete.</summary>
        Public Shared Function IsExist(ByVal enmFlag As CEnumDefine.EEditFlag) As Boolean
            Return IsEntry(enmFlag) OrElse IsError(enmFlag)
        End Function

    End Class

End Namespace
