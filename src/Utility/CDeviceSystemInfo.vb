' Defines a two-column layout (item name, item value) for a ListView and rebuilds a ListView's
' columns from such a definition. CreateListColumns returns the definition, and ResetListColumns
' wipes the view and adds each column in collection order.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView

Namespace Utility

    Public Class CDeviceSystemInfo
        Const TITLE_WIDTH As Integer = 180

#Region "create check mark dev listview columns"
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objResult As New CListColumnCollection

            With objResult
                .Add(New CListColumn(0, Library.CResource.GetResource("ListColumn_CommonItemName", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, Library.CResource.GetResource("ListColumn_CommonItemValue", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objResult
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes all items and columns, so calling this again re-creates
                ' the columns rather than appending duplicates.
                .Clear()

                For Each objListColumn As CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

#End Region


    End Class

End Namespace
