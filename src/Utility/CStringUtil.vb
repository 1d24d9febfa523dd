' Upper-cases text using the current culture, returning an empty string for Nothing or empty
' input.
Namespace Utility

    Public Class CStringUtil

        Public Shared Function ConvertToUpper(ByVal target As String) As String
            If target Is Nothing OrElse "".Equals(target) Then
                Return ""
            End If
            Return target.ToUpper
        End Function

    End Class

End Namespace
