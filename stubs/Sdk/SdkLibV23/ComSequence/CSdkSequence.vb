' Stand-in for the host SDK's SdkLibV23.ComSequence.CSdkSequence: the errors of a talk with a device.

Namespace DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence

    Public Class CSdkSequence

        ''' <summary>Why a talk with a device failed.</summary>
        Public Enum ESDKLIBERROR
            ''' <summary>No error.</summary>
            NoError
            ''' <summary>The device does not answer (no device at the address).</summary>
            D1
            ''' <summary>The device refused the administrator password.</summary>
            D2
            ''' <summary>The device could not store the data.</summary>
            D3
        End Enum

    End Class

End Namespace
