Namespace Library
    ''' <summary>
    ''' Unit conversions for the size settings. Lengths are carried as whole centimicrometres
    ''' (1/100 µm): 1 mm is 100000 and 1 inch is 2540000, so a sixteenth of an inch (158750) is
    ''' exact too.
    ''' </summary>
    Public Class CCalc

#Region "Const"
        ''' <summary>Centimicrometres in one millimetre.</summary>
        Public Const CENT_MICRO_METER_PER_MILLI_METER As Integer = 100000
        ''' <summary>Centimicrometres in one inch.</summary>
        Public Const CENT_MICRO_METER_PER_INCH As Integer = 2540000
#End Region

#Region "Method"
        ''' <summary>
        ''' Millimetres to centimicrometres, rounded to the nearest. False when the value does not
        ''' fit an Integer; the result is then left as it was.
        ''' </summary>
        Public Shared Function MilliMeterToCentMicroMeter(ByVal dblMilliMeter As Double, ByRef intCentMicroMeter As Integer) As Boolean
            Return ToInteger(dblMilliMeter * CENT_MICRO_METER_PER_MILLI_METER, False, intCentMicroMeter)
        End Function

        ''' <summary>
        ''' Inches to centimicrometres, rounded up when blnRoundUp is set, else to the nearest.
        ''' False when the value does not fit an Integer; the result is then left as it was.
        ''' </summary>
        Public Shared Function InchToCentMicroMeter(ByVal dblInch As Double, ByRef intCentMicroMeter As Integer, ByVal blnRoundUp As Boolean) As Boolean
            Return ToInteger(dblInch * CENT_MICRO_METER_PER_INCH, blnRoundUp, intCentMicroMeter)
        End Function

        ''' <summary>Centimicrometres to millimetres.</summary>
        Public Shared Sub CentMicroMeterToMilliMeter(ByVal intCentMicroMeter As Integer, ByRef dblMilliMeter As Double)
            dblMilliMeter = CDbl(intCentMicroMeter) / CENT_MICRO_METER_PER_MILLI_METER
        End Sub

        ''' <summary>Centimicrometres to inches.</summary>
        Public Shared Sub CentMicroMeterToInch(ByVal intCentMicroMeter As Integer, ByRef dblInch As Double)
            dblInch = CDbl(intCentMicroMeter) / CENT_MICRO_METER_PER_INCH
        End Sub

        ''' <summary>
        ''' Splits a value into its whole part and the nearest number of 1/intDenominator parts:
        ''' 1.1811 with 16 gives 1 and 3. A fraction that rounds up to a whole carries into the
        ''' whole part.
        ''' </summary>
        Public Shared Sub FloatToFraction(ByVal dblValue As Double, ByVal intDenominator As Integer, _
                                          ByRef intWhole As Integer, ByRef intNumerator As Integer)
            Dim intParts As Integer = CInt(Math.Round(dblValue * intDenominator, MidpointRounding.AwayFromZero))
            intWhole = intParts \ intDenominator
            intNumerator = intParts Mod intDenominator
        End Sub

        Private Shared Function ToInteger(ByVal dblValue As Double, ByVal blnRoundUp As Boolean, ByRef intResult As Integer) As Boolean
            If blnRoundUp Then
                dblValue = Math.Ceiling(dblValue)
            Else
                dblValue = Math.Round(dblValue, MidpointRounding.AwayFromZero)
            End If
            If Double.IsNaN(dblValue) OrElse dblValue > Integer.MaxValue OrElse dblValue < Integer.MinValue Then
                Return False
            End If
            intResult = CInt(dblValue)
            Return True
        End Function
#End Region

    End Class
End Namespace
