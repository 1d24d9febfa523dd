Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView

Namespace GUI.Common
''' <summary>
''' Chooses which columns of a list are shown and in which order. The first column holds each
''' row's own text, so it stays first and shown; the others can be ticked and moved.
''' </summary>
Public Class FListColumnSetting

#Region "Variable"
    ''' <summary>The columns as edited: new column objects, the caller's stay untouched.</summary>
    Private myListColumnCollection As CListColumnCollection
#End Region

#Region "Property"
    ''' <summary>The columns in their new order and visibility, after OK.</summary>
    Public ReadOnly Property ListColumnCollection() As CListColumnCollection
        Get
            Return myListColumnCollection
        End Get
    End Property
#End Region

    Public Sub New(ByVal _ListColumnCollection As CListColumnCollection, ByVal _HelpFolderPath As String)
        InitializeComponent()

        myListColumnCollection = New CListColumnCollection
        For Each objColumn As CListColumn In _ListColumnCollection
            myListColumnCollection.Add(New CListColumn(objColumn.ItemNo, objColumn.HeaderTitle, objColumn.ColumnWidth, _
                                                       objColumn.TitleAlignment, objColumn.ColumnVisible))
        Next
        For intIndex As Integer = 1 To myListColumnCollection.Count - 1
            clbColumn.Items.Add(myListColumnCollection(intIndex).HeaderTitle, myListColumnCollection(intIndex).ColumnVisible)
        Next
        HelpProvider1.HelpNamespace = _HelpFolderPath & CParameterInfo.HELP_FILE_NAME
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub

#Region "Event"
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUp.Click
        MoveSelected(-1)
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDown.Click
        MoveSelected(1)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        For intIndex As Integer = 0 To clbColumn.Items.Count - 1
            myListColumnCollection(intIndex + 1).ColumnVisible = clbColumn.GetItemChecked(intIndex)
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
#End Region

    ''' <summary>Moves the selected column one place up (-1) or down (1), in the box and in the columns.</summary>
    Private Sub MoveSelected(ByVal intStep As Integer)
        Dim intFrom As Integer = clbColumn.SelectedIndex
        Dim intTo As Integer = intFrom + intStep
        If intFrom < 0 OrElse intTo < 0 OrElse intTo >= clbColumn.Items.Count Then
            Return
        End If

        Dim objItem As Object = clbColumn.Items(intFrom)
        Dim blnChecked As Boolean = clbColumn.GetItemChecked(intFrom)
        clbColumn.Items.RemoveAt(intFrom)
        clbColumn.Items.Insert(intTo, objItem)
        clbColumn.SetItemChecked(intTo, blnChecked)
        clbColumn.SelectedIndex = intTo

        Dim objColumn As CListColumn = myListColumnCollection(intFrom + 1)
        myListColumnCollection.RemoveAt(intFrom + 1)
        myListColumnCollection.Insert(intTo + 1, objColumn)
    End Sub

End Class
End Namespace
