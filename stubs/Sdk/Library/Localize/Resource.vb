' Stand-in for the host SDK's Library.Localize.Resource: texts looked up in the string tables
' (.resources) embedded in a plug-in's assembly.
Imports System.Reflection
Imports System.Resources

Namespace DRADEVIO.bt.psa.v2.Library.Localize

    ''' <summary>
    ''' Looks resource codes up in the string tables of the assembly given to init. A code is a
    ''' table key, or a key with the table's namespace before it
    ''' ("DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Message_ExitSystem" for the key
    ''' "Message_ExitSystem" of the table "DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Strings.resources").
    ''' </summary>
    Public NotInheritable Class Resource

        ' The tables read so far, by assembly: manifest name → (key → text)
        Private Shared ReadOnly myTables As New Dictionary(Of Assembly, List(Of KeyValuePair(Of String, Dictionary(Of String, String))))
        Private Shared myAssembly As Assembly
        Private Shared ReadOnly myLock As New Object

        Private Sub New()
        End Sub

        ''' <summary>Makes the string tables of this assembly the ones looked in.</summary>
        Public Shared Sub init(ByVal _Assembly As Assembly)
            SyncLock myLock
                myAssembly = _Assembly
                If _Assembly Is Nothing OrElse myTables.ContainsKey(_Assembly) Then Exit Sub
                Dim tables As New List(Of KeyValuePair(Of String, Dictionary(Of String, String)))
                For Each strName As String In _Assembly.GetManifestResourceNames()
                    If Not strName.EndsWith(".resources", StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim texts As New Dictionary(Of String, String)
                    Try
                        Using objStream As IO.Stream = _Assembly.GetManifestResourceStream(strName)
                            Using objReader As New ResourceReader(objStream)
                                Dim objEntry As IDictionaryEnumerator = objReader.GetEnumerator()
                                While objEntry.MoveNext()
                                    If TypeOf objEntry.Value Is String Then texts(CStr(objEntry.Key)) = CStr(objEntry.Value)
                                End While
                            End Using
                        End Using
                    Catch ex As Exception
                        ' A table that can't be read holds no texts.
                    End Try
                    If texts.Count > 0 Then tables.Add(New KeyValuePair(Of String, Dictionary(Of String, String))(strName, texts))
                Next
                myTables(_Assembly) = tables
            End SyncLock
        End Sub

        ''' <summary>The text for the code, or the code itself when no table has a text for it.</summary>
        Public Shared Function GetResource(ByVal strCode As String) As String
            If strCode Is Nothing Then Return Nothing
            SyncLock myLock
                If myAssembly Is Nothing OrElse Not myTables.ContainsKey(myAssembly) Then Return strCode
                For Each table As KeyValuePair(Of String, Dictionary(Of String, String)) In myTables(myAssembly)
                    If table.Value.ContainsKey(strCode) Then Return table.Value(strCode)
                    ' The code with a leading namespace that the table's manifest name also starts with.
                    Dim intDot As Integer = strCode.IndexOf("."c)
                    While intDot >= 0
                        Dim strPrefix As String = strCode.Substring(0, intDot + 1)
                        If Not table.Key.StartsWith(strPrefix, StringComparison.Ordinal) Then Exit While
                        Dim strKey As String = strCode.Substring(intDot + 1)
                        If table.Value.ContainsKey(strKey) Then Return table.Value(strKey)
                        intDot = strCode.IndexOf("."c, intDot + 1)
                    End While
                Next
            End SyncLock
            Return strCode
        End Function

    End Class

End Namespace
