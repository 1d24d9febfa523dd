' Stand-in for the host SDK's DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr: an older (V2.0)
' speed dial into the V2.3 one.
Imports DRADEVIO.bt.psa.v2.Standin
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address

    ''' <summary>A speed dial from the older format into the V2.3 one.</summary>
    Public NotInheritable Class CAbbr

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The older speed dial's members copied into objTo, or into a new V2.3 speed dial when
        ''' objTo is Nothing; returns that speed dial. An entry to write (Edit) becomes a new entry.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal objFrom As V20.Device.Address.CAbbr, ByVal objTo As V23.Device.Address.CAbbr) As V23.Device.Address.CAbbr
            If objTo Is Nothing Then objTo = New V23.Device.Address.CAbbr
            CMemberCopy.CopyInto(objFrom, objTo)
            Return objTo
        End Function

    End Class

End Namespace

