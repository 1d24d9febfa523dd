' Stand-in for the host SDK's Library.FileUtility.CTextUtility: choosing a text file to save and
' writing it.
Imports System.IO
Imports System.Text

Namespace DRADEVIO.bt.psa.v2.Library.FileUtility

    ''' <summary>Saving text files.</summary>
    Public NotInheritable Class CTextUtility

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Lets the user choose where to save; the path chosen, or "" when the dialog is cancelled.
        ''' </summary>
        ''' <param name="strDefaultFileName">The file name offered.</param>
        ''' <param name="strFilter">The dialog's filter ("Text|*.txt").</param>
        Public Shared Function OpenSaveFileDialog(ByVal strDefaultFileName As String, ByVal strFilter As String) As String
            Return Standin.CUserChoice.PickSaveFile(strDefaultFileName, strFilter)
        End Function

        ''' <summary>Writes the text to the file in the encoding given, replacing the file.</summary>
        Public Shared Sub WriteStringBuilderFile(ByVal strFilePath As String, ByVal objText As StringBuilder, ByVal objEncoding As Encoding)
            File.WriteAllText(strFilePath, objText.ToString(), objEncoding)
        End Sub

    End Class

End Namespace
