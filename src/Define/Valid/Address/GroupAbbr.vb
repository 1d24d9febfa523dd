' Checks a device group-abbreviation object against a definition object item by item, stops at the
' first item that fails, and records that item (and, for list entries, its index) in shared error
' fields before returning False.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant.Fixed.GROUP_ABBR
Imports MasterAlias = DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Address.CGroupAbbr
Imports SlaveAlias = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CGroupAbbr

Namespace Define.Valid.Address


	Public Class GroupAbbr
		Inherits CommonCheck

#Region "内部処理"
		''' <summary>
		''' 値チェック処理
		''' </summary>
		''' <param name="objCheckObject">チェック対象オブジェクト</param>
		''' <param name="objDefObject">チェック基準オブジェクト</param>
		Public Overloads Shared Function Valid(ByVal objCheckObject As SlaveAlias, _
																					 ByVal objDefObject As MasterAlias) As Boolean


			With objCheckObject
				'ID
				If chkDefineItem(.GroupAbbrNo, objDefObject.GroupAbbrNo) = False Then
					' The name without a leading dot is the item constant imported from
					' GROUP_ABBR, not the member of the checked object.
					ErrorItem_GROUP_ABBR = GroupAbbrNo
					Return False
				End If
				'名前
				If chkDefineItem(.Name, objDefObject.Name) = False Then
					ErrorItem_GROUP_ABBR = Name
					Return False
				End If
				'Sendアドレス
				If chkDefineItem(.SendGroup, objDefObject.SendGroup) = False Then
					ErrorItem_GROUP_ABBR = SendGroup
					Return False
				End If

				'ID一覧
				If .AbbrNoList Is Nothing Then
					' A missing list is checked as a count of "0" against the defined array size.
					If chkDefineItem("0", objDefObject.AbbrNoList.ArraySize) = False Then
						ErrorItem_GROUP_ABBR = AbbrNoList_ArraySize
						Return False
					End If
				Else
					If chkDefineItem(.AbbrNoList.Count.ToString, objDefObject.AbbrNoList.ArraySize) = False Then
						ErrorItem_GROUP_ABBR = AbbrNoList_ArraySize
						Return False
					End If
					' Each entry is checked against the same AbbrNo definition, and
					' ErrorArrayPoint keeps the zero-based index, for example 2 when the third
					' entry fails.
					For i As Integer = 0 To .AbbrNoList.Count - 1
						If chkDefineItem(.AbbrNoList(i), objDefObject.AbbrNoList.AbbrNo) = False Then
							ErrorItem_GROUP_ABBR = AbbrNoList_AbbrNo
							ErrorArrayPoint = i
							Return False
						End If
					Next
				End If
			End With

			Return True


		End Function
#End Region

	End Class
End Namespace
