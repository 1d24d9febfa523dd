' Defines a three-column layout for a run list (status, day and week day) and lays it onto a
' ListView. CreateListColumns builds the definitions with captions from resources, and
' ResetListColumns then takes that collection and the target view.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView

Namespace Utility

    Public Class CRunSetting

        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_RunStatus", "", ""), 120, _
                    HorizontalAlignment.Left, True)) ' Run Status
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_RunDay", "", ""), 100, _
                    HorizontalAlignment.Center, True)) ' Run Day
                .Add(New CListColumn(2, CResource.GetResource("ListColumn_RunWeekDay", "", ""), 100, _
                    HorizontalAlignment.Center, True)) ' Run Week Day
            End With
            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, _
                ByVal lstView As ListView)
            With lstView
                ' Clear removes the items as well as the columns, so the list must be refilled
                ' after a reset; the columns are then re-added in collection order.
                .Clear()
                Dim objItem As CListColumn
                For Each objItem In objListColumnCollection
                    objItem.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class

End Namespace
