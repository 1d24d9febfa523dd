' Lists a device's user boxes in a sortable list view and shows the total box count against the
' constant 1000 in a label. The constructor calls myInit, which styles the form, builds the list
' columns from the parameter column settings, fixes the sort mode of each column and caches the
' unit strings. On Load, DispListView fills and sorts the rows, then DispEntryCount rewrites the
' label. The accessor functions read directly from the device's box lists, so every refresh shows
' the current data.
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary

Namespace GUI.MdiChild.BoxInfo
Public Class MfpBoxInfo
   Inherits AbstractMfpView

   'ソートキー
   Private myColumnModes As CListViewComparer.EComparerMode()

   'USB-KOB:項目単位の文字列
   Private myItemUnit As String

   'USB-KOB:「/」単位の文字列
   Private mySpltUnit As String

   Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                  ByVal _DeviceInfo As DataObjectV23.CDevice, _
                  ByVal _ParameterInfo As CParameterInfo)
      MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
      ' この呼び出しは、Windows フォーム デザイナーで必要です。
      InitializeComponent()
      myInit()
   End Sub

   Private Sub myInit()

      Library.CFormUtility.SetControlStyle(Me, ToolTip1)
      InitListView()

      ' The label's designer text is captured here, before DispEntryCount overwrites it on Load;
      ' if this ran after that, the unit would repeat the previous count string.
      myItemUnit = Space(1) & lblBoxItemCount.Text
      mySpltUnit = Space(1) & "/" & Space(1)
   End Sub

   Private Sub InitListView()

      Library.CFormUtility.SetListViewStyle(lstBox, Nothing, Nothing, True)
      ' Columns must exist before DispListView, which adds sub-items only for columns marked
      ' visible.
      Utility.CBox.ResetListColumns(m_ParameterInfo.BoxListColumn, lstBox)

      '■ソート順再設定（ボックスID、ボックス名、ボックス属性、ユーザー名）
      ReDim myColumnModes(3)
      ' ReDim(3) gives four entries, indices 0 to 3: the first column sorts ascending and the
      ' other three descending.
      myColumnModes(0) = CListViewComparer.EComparerMode.STRING_CI_ASCENDING
      myColumnModes(1) = CListViewComparer.EComparerMode.STRING_CI_DESCENDING
      myColumnModes(2) = CListViewComparer.EComparerMode.STRING_CI_DESCENDING
      myColumnModes(3) = CListViewComparer.EComparerMode.STRING_CI_DESCENDING

   End Sub

#Region "●アクセサメソッド（内部処理）"
   Private Function UserBoxCount() As Integer
      Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Count
   End Function

   Private Function BulletinBoardBoxCount() As Integer
      Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Count
   End Function

   Private Function RelayBoxCount() As Integer
      Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Count
   End Function

   Private Function UserBoxObject(ByVal intIndex As Integer) As DataObjectV23.Device.Box.CBoxInfo
      Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList(intIndex)
   End Function

   Private Function BulletinBoardBoxObject(ByVal intIndex As Integer) As DataObjectV23.Device.Box.CBoxInfo
      Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList(intIndex)
   End Function

   Private Function RelayBoxObject(ByVal intIndex As Integer) As DataObjectV23.Device.Box.CBoxInfo
      Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList(intIndex)
   End Function
#End Region

   ''' <summary>
   ''' Rebuilds the rows from the user box list only; bulletin board and relay boxes add to the
   ''' label's count but get no rows.
   ''' </summary>
   Private Sub DispListView()

      Dim i As Integer
      Dim v As Integer
      Dim lstItem As ListViewItem

      Me.Cursor = Cursors.WaitCursor
      With lstBox
         .BeginUpdate()
         .Items.Clear()
         ' The sorter is detached so that items are not re-sorted one by one as they are added;
         ' DoSort attaches a new one after EndUpdate.
         .ListViewItemSorter = Nothing

         'ユーザーボックス
         If UserBoxCount() > 0 Then
            For v = 0 To UserBoxCount() - 1
               ' The first cell is always the box ID (item 0), whatever BoxListColumn(0) says. The
               ' loop from 1 adds a cell only for visible columns, using each column's ItemNo to
               ' pick the field; with column 2 hidden, a row holds ID, column 1 value, column 3
               ' value.
               lstItem = .Items.Add(GetItemData(UserBoxObject(v), 0))
               With lstItem
                  For i = 1 To m_ParameterInfo.BoxListColumn.Count - 1
                     If m_ParameterInfo.BoxListColumn(i).ColumnVisible = True Then
                        .SubItems.Add(GetItemData(UserBoxObject(v), m_ParameterInfo.BoxListColumn(i).ItemNo))
                     End If
                  Next
                  ' Tag keeps the index into UserBoxList, so a row still maps to its box after
                  ' sorting.
                  .Tag = v
               End With
            Next v
         End If

         .EndUpdate()
      End With

      DoSort()

      Me.Cursor = Cursors.Default

   End Sub

#Region "●各データを取得する（内部処理）"
   ''' <summary>
   ''' Maps an item number to a box field: 0 ID, 1 name, 2 attribute text resolved through the
   ''' parameter info, 3 creating user name; any other number gives an empty cell.
   ''' </summary>
   Private Function GetItemData(ByVal objDeviceInfo As DataObjectV23.Device.Box.CBoxInfo, ByVal intItemNo As Integer) As String

      With objDeviceInfo
         Select Case intItemNo
            Case 0
               Return .BoxID
            Case 1
               Return .ComInf.BoxName
            Case 2
               Return m_ParameterInfo.GetBoxAttribute(.ComInf.BoxAttribute.Attribute)
            Case 3
               Return .CreateInf.UserName
            Case Else
               Return ""
         End Select
      End With

   End Function
#End Region

   Private Sub MfpBoxInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

      DispListView()
      DispEntryCount()

   End Sub

   Private Sub DoSort()

      With lstBox
         .ListViewItemSorter = New CListViewComparer( _
             myColumnModes)
         .Sort()
      End With

   End Sub

   Private Sub MfpBoxInfo_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

   End Sub

   Private Sub DispEntryCount()

      ' Example: 5 user, 2 bulletin board and 1 relay boxes, with label text T saved at init, give
      ' "8 / 1000 T".
      lblBoxItemCount.Text = (UserBoxCount() + _
                             BulletinBoardBoxCount() + _
                             RelayBoxCount()).ToString & _
                             mySpltUnit & _
                             CStr(1000) & _
                             myItemUnit

   End Sub

End Class
End Namespace
