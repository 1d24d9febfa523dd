' Stand-in for the host SDK's DataObjectV23 (Device.CAddress).
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device

    ''' <summary>
    ''' The address book of a device: speed dials, groups and program keys, each a list of slots
    ''' (a slot at index n carries number n + 1), and how many slots the device has of each.
    ''' </summary>
    Partial Public Class CAddress
        Inherits CDataObject(Of CAddress)

        Public AbbrCollection As New CAbbrCollection
        Public GroupAbbrCollection As New CGroupAbbrCollection
        Public ProgramKeyCollection As New CProgramKeyCollection

        Public AbbrConfiguration As New CAddressConfiguration
        Public GroupAbbrConfiguration As New CAddressConfiguration
        Public ProgramKeyConfiguration As New CAddressConfiguration

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

    ''' <summary>The size of one list of the address book.</summary>
    Public Class CAddressConfiguration
        Inherits CDataObject(Of CAddressConfiguration)

        ''' <summary>The number of slots, as text ("2000").</summary>
        Public MaxValue As String = ""

    End Class

End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

    ''' <summary>
    ''' Stand-in helper (not an SDK name): the SDK keeps flags as the texts "True"/"False"; this
    ''' reads and writes them.
    ''' </summary>
    Friend NotInheritable Class CFlagText

        Private Sub New()
        End Sub

        ''' <summary>True when the text is "True" (in any case).</summary>
        Public Shared Function IsTrue(ByVal strValue As String) As Boolean
            Return String.Equals(strValue, Boolean.TrueString, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The text of a flag: "True" or "False".</summary>
        Public Shared Function ToText(ByVal blnValue As Boolean) As String
            Return If(blnValue, Boolean.TrueString, Boolean.FalseString)
        End Function

        ''' <summary>A slot number as shown: padded with zeros to the width given; "" stays "".</summary>
        Public Shared Function DispNo(ByVal strNo As String, ByVal intWidth As Integer) As String
            If String.IsNullOrEmpty(strNo) Then Return ""
            Return strNo.PadLeft(intWidth, "0"c)
        End Function

        ''' <summary>The enum member named by the text, or the enum's zero value for any other text.</summary>
        Public Shared Function ToEnum(Of T As Structure)(ByVal strValue As String) As T
            If Not String.IsNullOrEmpty(strValue) AndAlso [Enum].IsDefined(GetType(T), strValue) Then
                Return DirectCast([Enum].Parse(GetType(T), strValue), T)
            End If
            Return Nothing
        End Function

    End Class

End Namespace
