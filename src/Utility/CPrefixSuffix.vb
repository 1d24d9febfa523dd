' Gives the scan prefix and suffix lists two things: the edit and error flags the tree shows, and
' the four columns of their list. The flags come straight from each collection's own IsEdited and
' IsError. The columns are built once by CreateListColumns and then put on a ListView by
' ResetListColumns, which should run before any rows are added.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView

Namespace Utility

    ''' <summary>
    ''' The scan prefixes and suffixes: their edit and error states for the tree, and the columns
    ''' of their list.
    ''' </summary>
    Public Class CPrefixSuffix

        ''' <summary>
        ''' Sub-item positions 0 to 3, matching the four columns built by CreateListColumns (and
        ''' the ItemNo read by MfpPrefixSuffixSetting.GetItemData).
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_PREFIX As Integer = 2
        Public Const SUBITEM_SUFFIX As Integer = 3

        ''' <summary>
        ''' Each of these four checks passes the collection's own flag through unchanged, so what
        ''' counts as edited or in error is decided by the collection.
        ''' </summary>
        Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean
            Return objPrefixSettingCollection.IsEdited
        End Function

        Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean
            Return objPrefixSettingCollection.IsError
        End Function

        Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean
            Return objSuffixSettingCollection.IsEdited
        End Function

        Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean
            Return objSuffixSettingCollection.IsError
        End Function

        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            With objListColumnCollection
                ' Columns are added in sub-item order 0 to 3. A different order would put headers
                ' over the wrong sub-item values. Each header text comes from the string table.
                .Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, _
                    HorizontalAlignment.Left, True)) ' Status
                .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, _
                    HorizontalAlignment.Center, True)) ' No.
                .Add(New CListColumn(SUBITEM_PREFIX, CResource.GetResource("ListColumn_Prefix", "", ""), 200, _
                    HorizontalAlignment.Left, True)) ' Prefix
                ' A width of -2 lets the last column take the space left.
                .Add(New CListColumn(SUBITEM_SUFFIX, CResource.GetResource("ListColumn_Suffix", "", ""), -2, _
                    HorizontalAlignment.Left, True)) ' Suffix
            End With
            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, _
                ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes the rows as well as the columns. This stops a second call
                ' from doubling the columns, but the list must be filled again afterwards.
                .Clear()
                For Each objItem As CListColumn In objListColumnCollection
                    ' Each column adds itself, in collection order, so column positions follow
                    ' CreateListColumns.
                    objItem.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class

End Namespace
