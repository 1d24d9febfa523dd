' Defines the column layout of the box list view and applies it to a ListView. CreateListColumns
' builds a new collection from the SUBITEM_ constants, and ResetListColumns replaces the control's
' columns with it. The constants therefore serve both as column positions and as subitem indexes
' for the rows.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView
Namespace Utility
	''' <summary>
	''' Box用Class
	''' </summary>
	''' <remarks></remarks>
	Public Class CBox
#Region "定数"

		''' <summary>BoxID位置</summary>
		Public Const SUBITEM_BOX_ID As Integer = 0

		''' <summary>Box名位置</summary>
		Public Const SUBITEM_BOX_NAME As Integer = 1

		''' <summary>Box属性位置</summary>
		Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 2

		''' <summary>Owner位置</summary>
		Public Const SUBITEM_OWNER As Integer = 3

#End Region

#Region "プロパティ"

#End Region

#Region "メソッド"

#Region "CreateListColumns"
		''' <summary>
		''' リストカラムを作成します。
		''' </summary>
		''' <remarks></remarks>
		Public Shared Function CreateListColumns() As CListColumnCollection
			' Each column's first argument is its SUBITEM_ constant, so the columns come out in
			' the order 0 to 3 and rows fill their subitems in that same order.
			Dim objItems As New CListColumnCollection
			With objItems
				'デフォルトカラムであるか？
				'ボタンタイプは？ ArrowDown or ArrowRight
				'コンボボックスカラムであるか？
				'コンボボックス候補が存在するか？

				.Add(New CListColumn(SUBITEM_BOX_ID, CResource.GetResource("ListColumn_BoxID"), 60, HorizontalAlignment.Center, True))
				' The name column gets -2 instead of a pixel width, unlike the fixed 60 and 80 of
				' the other columns.
				.Add(New CListColumn(SUBITEM_BOX_NAME, CResource.GetResource("ListColumn_BoxName"), -2, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_BOX_ATTRIBUTE, CResource.GetResource("ListColumn_BoxAttribute"), 80, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_OWNER, CResource.GetResource("ListColumn_BoxOwner"), 80, HorizontalAlignment.Left, True))
			End With
			Return objItems
		End Function
#End Region

#Region "ResetListColumns"
		''' <summary>
		''' 与えられたCListColumnCollection、ListViewからリストカラムを作成する。
		''' </summary>
		''' <param name="objListColumnCollection">CListColumnCollection</param>
		''' <param name="lstView">ListView</param>
		''' <remarks></remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
			Dim objListColumn As CListColumn
			' ListView.Clear removes all items as well as all columns, so any rows have to be
			' added again after the columns are reset. Columns are then added in collection order.
			With lstView
				'全てのカラムをクリア
				.Clear()
				For Each objListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub
#End Region

#End Region

	End Class
End Namespace
