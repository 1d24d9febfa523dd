' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Permanent.CScan and
' Permanent.Parameter's subject, content (text), prefix and suffix settings with their lists).
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

    ''' <summary>
    ''' The scan settings: the e-mail subjects (titles), texts (contents), prefixes and suffixes the
    ''' device offers, and the scan defaults. The lists are empty in a new object; a new device
    ''' gets its slots from whoever builds it.
    ''' </summary>
    Public Class CScan
        Inherits CDataObject(Of CScan)

        Public SubjectSettingList As New CSubjectSettingCollection
        Public ContentSettingList As New CContentSettingCollection
        Public PrefixSettingList As New CPrefixSettingCollection
        Public SuffixSettingList As New CSuffixSettingCollection
        Public ScanDefault As New CScanDefault
        Public ScanFunction As New CScanFunction

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' One e-mail subject slot. Entry is "True" when the slot holds a subject; the slot number
    ''' (SubjectNo) stays with the slot.
    ''' </summary>
    Public Class CSubjectSetting
        Inherits CDataObject(Of CSubjectSetting)

        Public SubjectNo As String = ""
        Public SubjectTitle As String = ""
        Public Entry As String = Boolean.FalseString
        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData

        ''' <summary>True when the slot holds a subject.</summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return CFlag.IsTrue(Entry)
            End Get
            Set(ByVal value As Boolean)
                Entry = CFlag.ToText(value)
            End Set
        End Property

        ''' <summary>True when the slot holds a subject that is not marked for deletion.</summary>
        Public Function IsExist() As Boolean
            Return IsEntry AndAlso EditFlag <> CEnumDefine.EEditFlag.DeleteData
        End Function

        ''' <summary>True when this slot is the default one (the number given, "3" or "03").</summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            Return CSlotNo.IsSame(SubjectNo, strDefaultNo)
        End Function

        ''' <summary>
        ''' Empties the slot: every value back to a new slot's, the slot number kept, and the edit
        ''' flag kept unless blnEditFlag is True.
        ''' </summary>
        Public Sub SetDefault(ByVal blnEditFlag As Boolean)
            If blnEditFlag Then
                ResetFields("SubjectNo")
            Else
                ResetFields("SubjectNo", "EditFlag")
            End If
        End Sub

        ''' <summary>Empties the slot, keeping its number and its edit flag.</summary>
        Public Sub ClearData()
            SetDefault(False)
        End Sub

    End Class

    ''' <summary>One e-mail text (content) slot; the same rules as CSubjectSetting.</summary>
    Public Class CContentSetting
        Inherits CDataObject(Of CContentSetting)

        Public ContentNo As String = ""
        Public Content As String = ""
        Public Entry As String = Boolean.FalseString
        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData

        ''' <summary>True when the slot holds a text.</summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return CFlag.IsTrue(Entry)
            End Get
            Set(ByVal value As Boolean)
                Entry = CFlag.ToText(value)
            End Set
        End Property

        ''' <summary>True when the slot holds a text that is not marked for deletion.</summary>
        Public Function IsExist() As Boolean
            Return IsEntry AndAlso EditFlag <> CEnumDefine.EEditFlag.DeleteData
        End Function

        ''' <summary>True when this slot is the default one.</summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            Return CSlotNo.IsSame(ContentNo, strDefaultNo)
        End Function

        ''' <summary>Empties the slot, keeping its number (and its edit flag unless blnEditFlag).</summary>
        Public Sub SetDefault(ByVal blnEditFlag As Boolean)
            If blnEditFlag Then
                ResetFields("ContentNo")
            Else
                ResetFields("ContentNo", "EditFlag")
            End If
        End Sub

        ''' <summary>Empties the slot, keeping its number and its edit flag.</summary>
        Public Sub ClearData()
            SetDefault(False)
        End Sub

    End Class

    ''' <summary>One prefix slot (Index is the slot number).</summary>
    Public Class CPrefixSetting
        Inherits CDataObject(Of CPrefixSetting)

        Public Index As String = ""
        Public Prefix As String = ""
        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData

        ''' <summary>Empties the slot, keeping its number and its edit flag.</summary>
        Public Sub ClearData()
            ResetFields("Index", "EditFlag")
        End Sub

    End Class

    ''' <summary>One suffix slot (Index is the slot number).</summary>
    Public Class CSuffixSetting
        Inherits CDataObject(Of CSuffixSetting)

        Public Index As String = ""
        Public Suffix As String = ""
        Public EditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NonData

        ''' <summary>Empties the slot, keeping its number and its edit flag.</summary>
        Public Sub ClearData()
            ResetFields("Index", "EditFlag")
        End Sub

    End Class

    Public Class CSubjectSettingCollection
        Inherits CDataCollection(Of CSubjectSetting, CSubjectSettingCollection)
    End Class

    Public Class CContentSettingCollection
        Inherits CDataCollection(Of CContentSetting, CContentSettingCollection)
    End Class

    Public Class CPrefixSettingCollection
        Inherits CDataCollection(Of CPrefixSetting, CPrefixSettingCollection)
    End Class

    Public Class CSuffixSettingCollection
        Inherits CDataCollection(Of CSuffixSetting, CSuffixSettingCollection)
    End Class

    ''' <summary>The scan defaults.</summary>
    Public Class CScanDefault
        Inherits CDataObject(Of CScanDefault)

        Public SendDetailMode As New CSendDetailMode

    End Class

    ''' <summary>The defaults of each send mode.</summary>
    Public Class CSendDetailMode
        Inherits CDataObject(Of CSendDetailMode)

        Public Email As New CEmailDefault

    End Class

    ''' <summary>The e-mail defaults: the numbers of the default subject and text slots.</summary>
    Public Class CEmailDefault
        Inherits CDataObject(Of CEmailDefault)

        Public SubjectNo As String = "1"
        Public ContentNo As String = "1"

    End Class

    ''' <summary>Scan function settings.</summary>
    Public Class CScanFunction
        Inherits CDataObject(Of CScanFunction)

        Public RealTwainDefault As New CRealTwainDefault

    End Class

    ''' <summary>Network TWAIN defaults.</summary>
    Public Class CRealTwainDefault
        Inherits CDataObject(Of CRealTwainDefault)

        ''' <summary>Seconds before the panel lock of a TWAIN scan times out.</summary>
        Public PanelLockTimeOut As String = "120"

    End Class

    ''' <summary>Stand-in helper (not an SDK name): compares slot numbers ("3" and "03" match).</summary>
    Friend NotInheritable Class CSlotNo

        Private Sub New()
        End Sub

        Public Shared Function IsSame(ByVal strNo As String, ByVal strOtherNo As String) As Boolean
            Dim intNo, intOtherNo As Integer
            If Integer.TryParse(strNo, intNo) AndAlso Integer.TryParse(strOtherNo, intOtherNo) Then
                Return intNo = intOtherNo
            End If
            Return String.Equals(If(strNo, ""), If(strOtherNo, ""))
        End Function

    End Class

End Namespace
