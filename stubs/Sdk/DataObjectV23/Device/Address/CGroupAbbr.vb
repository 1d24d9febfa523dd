' Stand-in for the host SDK's DataObjectV23 (Device.Address.CGroupAbbr, CGroupAbbrCollection).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

    ''' <summary>
    ''' One group slot: its number, name, line ("Scan"/"Fax"), the model it sends to and the
    ''' speed-dial numbers it holds, and its edit state. A new object is an empty slot (EditFlag
    ''' NonData).
    ''' </summary>
    Public Class CGroupAbbr
        Inherits CDataObject(Of CGroupAbbr)

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData
        ''' <summary>The slot number ("001"); the slot sits at index number - 1.</summary>
        Public GroupAbbrNo As String = ""
        Public Name As String = ""
        ''' <summary>"Scan" or "Fax"; "" in an empty slot.</summary>
        Public SendGroup As String = ""
        ''' <summary>"Monochrome" or "Color".</summary>
        Public Model As String = CEnumDefine.TargetModelType.Monochrome.ToString()
        ''' <summary>The speed-dial numbers (AbbrNo) of the members.</summary>
        Public AbbrNoList As New CAbbrNoList

        ''' <summary>The slot number as shown: three digits ("001").</summary>
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                Return CFlagText.DispNo(GroupAbbrNo, 3)
            End Get
        End Property

        ''' <summary>The slot holds a valid group that stays: as loaded, new or changed.</summary>
        Public Function IsEntry() As Boolean
            Return CAddressState.IsEntry(EditFlag)
        End Function

        ''' <summary>The slot holds a group, valid or in error (not an empty or deleted slot).</summary>
        Public Function IsExist() As Boolean
            Return CAddressState.IsExist(EditFlag)
        End Function

        ''' <summary>The group is marked in error or as a duplicate.</summary>
        Public Function IsError() As Boolean
            Return CAddressState.IsError(EditFlag)
        End Function

        ''' <summary>The line, read from SendGroup.</summary>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            Return CFlagText.ToEnum(Of CEnumDefine.SendGroupType)(SendGroup)
        End Function

        ''' <summary>The model of the receiving machines, read from Model.</summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Return CFlagText.ToEnum(Of CEnumDefine.TargetModelType)(Model)
        End Function

        ''' <summary>
        ''' Makes this an empty slot again: every field back to a new object's value, but the edit
        ''' flag and the slot number (the number too when blnClearNo is True).
        ''' </summary>
        Public Sub SetDefault(Optional ByVal blnClearNo As Boolean = False)
            If blnClearNo Then
                ResetFields("EditFlag")
            Else
                ResetFields("EditFlag", "GroupAbbrNo")
            End If
        End Sub

    End Class

    Public Class CGroupAbbrCollection
        Inherits CDataCollection(Of CGroupAbbr, CGroupAbbrCollection)
    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

    ''' <summary>The speed-dial numbers (AbbrNo texts) a group holds.</summary>
    Public Class CAbbrNoList
        Inherits CDataCollection(Of String, CAbbrNoList)
    End Class

End Namespace
