' Supplies the column layouts of the device information list views and applies one of them to a
' ListView. Each Create function returns a new two-column collection: a title column TITLE_WIDTH
' pixels wide and a value column given width -2. The three layouts differ only in their header
' resources, for basic information, last access and device status. ResetListColumns replaces a
' control's columns with any of these collections.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView

Namespace Utility
	''' <summary>
	''' 装置名表示用Class
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceBasicInfo
		''' <summary>
		''' Shared by all three layouts, so their title columns have the same width, and changing it
		''' resizes every one of them.
		''' </summary>
		Const TITLE_WIDTH As Integer = 100


#Region "CreateBasicListColumns"
		''' <summary>
		''' リストカラムを作成します。
		''' </summary>
		''' <remarks></remarks>
		Public Shared Function CreateBasicListColumns() As CListColumnCollection
			' Index 0 holds the item name and index 1 its value, so rows put the name in the first
			' subitem and the value in the second.
			Dim objItems As New CListColumnCollection
			With objItems
				'デフォルトカラムであるか？
				'ボタンタイプは？ ArrowDown or ArrowRight
				'コンボボックスカラムであるか？
				'コンボボックス候補が存在するか？

				.Add(New CListColumn(0, CResource.GetResource("ListColumn_CommonItemName"), TITLE_WIDTH, HorizontalAlignment.Left, True))
				.Add(New CListColumn(1, CResource.GetResource("ListColumn_CommonItemValue"), -2, HorizontalAlignment.Left, True))
			End With
			Return objItems
		End Function
#End Region

#Region "CreateLastAccessListColumns"
		''' <summary>
		''' リストカラムを作成します。
		''' </summary>
		''' <remarks></remarks>
		Public Shared Function CreateLastAccessListColumns() As CListColumnCollection
			Dim objItems As New CListColumnCollection
			With objItems
				'デフォルトカラムであるか？
				'ボタンタイプは？ ArrowDown or ArrowRight
				'コンボボックスカラムであるか？
				'コンボボックス候補が存在するか？

				.Add(New CListColumn(0, CResource.GetResource("ListColumn_FunctionName"), TITLE_WIDTH, HorizontalAlignment.Left, True))
				' Same layout as the basic list; only the headers differ, here function name and
				' last access date.
				.Add(New CListColumn(1, CResource.GetResource("ListColumn_LastAccessDate"), -2, HorizontalAlignment.Left, True))
			End With
			Return objItems
		End Function
#End Region

#Region "CreateDeviceStatusListColumns"
		''' <summary>
		''' リストカラムを作成します。
		''' </summary>
		''' <remarks></remarks>
		Public Shared Function CreateDeviceStatusListColumns() As CListColumnCollection
			Dim objItems As New CListColumnCollection
			With objItems
				'デフォルトカラムであるか？
				'ボタンタイプは？ ArrowDown or ArrowRight
				'コンボボックスカラムであるか？
				'コンボボックス候補が存在するか？

				.Add(New CListColumn(0, CResource.GetResource("ListColumn_DeviceStatusItem"), TITLE_WIDTH, HorizontalAlignment.Left, True))
				.Add(New CListColumn(1, CResource.GetResource("ListColumn_DeviceStatusValue"), -2, HorizontalAlignment.Left, True))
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
			' Clearing the ListView drops its items as well as its columns, so rows have to be
			' filled in again after this call.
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
