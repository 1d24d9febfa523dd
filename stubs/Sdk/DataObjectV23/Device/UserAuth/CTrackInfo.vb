' Stand-in for the host SDK's DataObjectV23 (Device.UserAuth.CTrackInfo, CTrackInfoCollection).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

    ''' <summary>
    ''' One account (track) slot: its settings, its counters and its edit state. A new object is an
    ''' empty slot (EditFlag NonData).
    ''' </summary>
    Public Class CTrackInfo
        Inherits CDataObject(Of CTrackInfo)

        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData
        Public TrackSetting As New CTrackSetting
        Public TrackCounter As New CTrackCounter
        ''' <summary>The account's counters are to be cleared when written to the device.</summary>
        Public IsExecuteCounterClear As Boolean = False

        ''' <summary>The slot holds an account (in any state, deleted or in error included).</summary>
        Public Function IsExist() As Boolean
            Return EditFlag <> CEnumDefine.EEditFlag.NonData
        End Function

        ''' <summary>The slot holds a valid account that stays: as loaded, new or changed.</summary>
        Public Function IsEntry() As Boolean
            Return IsExist() AndAlso Not IsDeleted() AndAlso Not IsError()
        End Function

        ''' <summary>The account is marked to delete.</summary>
        Public Function IsDeleted() As Boolean
            Return EditFlag = CEnumDefine.EEditFlag.DeleteData
        End Function

        ''' <summary>The account is marked in error or as a duplicate.</summary>
        Public Function IsError() As Boolean
            Return CDeep.IsErrorFlag(EditFlag.ToString())
        End Function

        ''' <summary>Makes this an empty slot again: every field back to a new object's value.</summary>
        Public Sub SetDefault()
            ResetFields()
        End Sub

    End Class

    Public Class CTrackInfoCollection
        Inherits CDataCollection(Of CTrackInfo, CTrackInfoCollection)
    End Class

End Namespace
