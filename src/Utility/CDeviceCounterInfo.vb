' Supplies the four-column layout of the counter list view and applies it to a ListView.
' CreateListColumns builds a new collection on each call, and ResetListColumns clears the control
' and adds those columns in order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView

Namespace Utility
	''' <summary>
	''' カウンタ情報表示用Class
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceCounterInfo
#Region "CreateListColumns"

		''' <summary>
		''' リストカラムを作成します。
		''' </summary>
		''' <remarks></remarks>
		Public Shared Function CreateListColumns() As CListColumnCollection
			Dim objItems As New CListColumnCollection
			With objItems
				'デフォルトカラムであるか？
				'ボタンタイプは？ ArrowDown or ArrowRight
				'コンボボックスカラムであるか？
				'コンボボックス候補が存在するか？

				.Add(New CListColumn(0, CResource.GetResource("ListColumn_CounterType"), 90, HorizontalAlignment.Left, True))
				.Add(New CListColumn(1, CResource.GetResource("ListColumn_CounterColorGroup"), 100, HorizontalAlignment.Left, True))
				.Add(New CListColumn(2, CResource.GetResource("ListColumn_CounterColorType"), 100, HorizontalAlignment.Left, True))
				' The count column is right-aligned and takes -2 instead of the fixed 90 and 100
				' of the other columns.
				.Add(New CListColumn(3, CResource.GetResource("ListColumn_CounterCount"), -2, HorizontalAlignment.Right, True))
			End With
			Return objItems
		End Function
#End Region

		''' <summary>
		''' 与えられたCListColumnCollection、ListViewからリストカラムを作成する。
		''' </summary>
		''' <param name="objListColumnCollection">CListColumnCollection</param>
		''' <param name="lstView">ListView</param>
		''' <remarks></remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
			Dim objListColumn As CListColumn
			' ListView.Clear removes all existing items too, so rows have to be added again
			' afterwards.
			With lstView
				'全てのカラムをクリア
				.Clear()
				For Each objListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub
	End Class
End Namespace
