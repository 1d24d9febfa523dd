' Stand-in for the host SDK's Library.GUI.ListViewLibrary.CListViewComparer: the sort order of a
' list view by its columns.

Namespace DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary

    ''' <summary>
    ''' Orders list view rows by their columns' texts: column 0 first, the next column where the
    ''' earlier ones are equal, each column in its own mode.
    ''' </summary>
    Public Class CListViewComparer
        Implements IComparer

        ''' <summary>How one column compares.</summary>
        Public Enum EComparerMode
            ''' <summary>Text, ignoring case, A to Z.</summary>
            STRING_CI_ASCENDING
            ''' <summary>Text, ignoring case, Z to A.</summary>
            STRING_CI_DESCENDING
        End Enum

        Private myColumnModes As EComparerMode()

        ''' <param name="_ColumnModes">One mode per column, from column 0.</param>
        Public Sub New(ByVal _ColumnModes As EComparerMode())
            myColumnModes = _ColumnModes
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim objItemX As ListViewItem = DirectCast(x, ListViewItem)
            Dim objItemY As ListViewItem = DirectCast(y, ListViewItem)
            For intColumn As Integer = 0 To myColumnModes.Length - 1
                Dim intResult As Integer = String.Compare(ColumnText(objItemX, intColumn), ColumnText(objItemY, intColumn), StringComparison.CurrentCultureIgnoreCase)
                If myColumnModes(intColumn) = EComparerMode.STRING_CI_DESCENDING Then intResult = -intResult
                If intResult <> 0 Then Return intResult
            Next
            Return 0
        End Function

        Private Shared Function ColumnText(ByVal objItem As ListViewItem, ByVal intColumn As Integer) As String
            If intColumn < objItem.SubItems.Count Then Return objItem.SubItems(intColumn).Text
            Return ""
        End Function

    End Class

End Namespace
