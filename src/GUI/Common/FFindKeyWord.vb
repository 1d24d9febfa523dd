Namespace GUI.Common
''' <summary>
''' Finds the next row of a list whose text, in one of two columns, contains the keyword, and
''' selects it. The search starts after the selected row and wraps round to the top.
''' </summary>
Public Class FFindKeyWord

#Region "Variable"
    ''' <summary>
    ''' Shows the "no match" error under the title passed to the constructor.
    ''' </summary>
    Private myMessageBox As Library.CMessageBox
    ''' <summary>
    ''' The caller's list; rows are searched and selected in place, not copied.
    ''' </summary>
    Private myListView As ListView
    ''' <summary>The list columns searched; -1 for a column that is not shown.</summary>
    Private myFindColumn1 As Integer
    ''' <summary>
    ''' A row matches when this column or the first one contains the keyword.
    ''' </summary>
    Private myFindColumn2 As Integer
#End Region

#Region "Property"
    ''' <summary>The keyword in the box.</summary>
    Public Property FindWord() As String
        Get
            Return txtFindWord.Text
        End Get
        Set(ByVal value As String)
            txtFindWord.Text = value
        End Set
    End Property
#End Region

    Public Sub New(ByVal _MessageBoxTitle As String, ByVal _HelpFolderPath As String, ByVal _ListView As ListView, _
                   ByVal _FindColumn1 As Integer, ByVal _FindColumn2 As Integer, ByVal _FindWord As String)
        InitializeComponent()

        myMessageBox = New Library.CMessageBox(_MessageBoxTitle)
        myListView = _ListView
        myFindColumn1 = _FindColumn1
        myFindColumn2 = _FindColumn2
        txtFindWord.Text = _FindWord
        HelpProvider1.HelpNamespace = _HelpFolderPath & CParameterInfo.HELP_FILE_NAME
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub

#Region "Event"
    Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind_AcsD.Click
        Dim intCount As Integer = myListView.Items.Count
        ' With no selected row the search begins at the top row.
        Dim intStart As Integer = 0

        ' An empty keyword or an empty list does nothing and shows no message.
        If txtFindWord.Text = "" OrElse intCount = 0 Then
            Return
        End If
        If myListView.SelectedIndices.Count > 0 Then
            ' Starting one past the selection makes each further click move on to the next match
            ' instead of finding the same row again.
            intStart = myListView.SelectedIndices(0) + 1
        End If

        For intOffset As Integer = 0 To intCount - 1
            ' Mod wraps the index: with 5 rows and row 3 selected, intStart is 4 and the rows
            ' visited are 4, 0, 1, 2, 3, so the selected row is checked last.
            Dim objItem As ListViewItem = myListView.Items((intStart + intOffset) Mod intCount)
            If IsMatch(objItem, myFindColumn1) OrElse IsMatch(objItem, myFindColumn2) Then
                ' Clearing first leaves only the found row selected, even in a list that allows
                ' several.
                myListView.SelectedItems.Clear()
                objItem.Selected = True
                objItem.Focused = True
                objItem.EnsureVisible()
                Return
            End If
        Next
        ' Reached only when no row in the whole list matched.
        myMessageBox.ShowErrorMsg("Message_FindNoMatch")
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

    Private Function IsMatch(ByVal objItem As ListViewItem, ByVal intColumn As Integer) As Boolean
        ' A column of -1 or one past the row's subitems never matches.
        If intColumn < 0 OrElse intColumn >= objItem.SubItems.Count Then
            Return False
        End If
        ' Substring search, ordinal and ignoring letter case.
        Return objItem.SubItems(intColumn).Text.IndexOf(txtFindWord.Text, StringComparison.OrdinalIgnoreCase) >= 0
    End Function

End Class
End Namespace
