' Fills a list view with an MFP's counters, each row holding four cells: group heading,
' sub-heading or size, counter name or paper type, and value. myInit styles the list, builds its
' columns from the parameter settings and stretches the last column over the remaining width. On
' Load, updateDisplay reads the total, copy, print, scan/fax and by-size counter lists from the
' device's admin info and appends rows in that fixed order. Labels come from resource keys, and
' counter names are found by appending each enum member name to a key prefix. Headings are written
' only on the first row of their block, so the rows read as a grouped table.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.Parameter

Namespace GUI.MdiChild.DeviceInfo
Public Class MfpCounterInfo
   Inherits AbstractMfpView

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
      Library.CFormUtility.SetListViewStyle(lstCounter, Nothing, Nothing, False)
      Utility.CDeviceCounterInfo.ResetListColumns(m_ParameterInfo.DeviceCounterInfoColumn, lstCounter)
      Dim iLastWidth As Integer
      Dim iTotalWidth As Integer = 0
      Dim iCol As Integer
      ' Sums every column but the last, adding 6 pixels per column. Example: list width 500 and
      ' three earlier columns of 100 give a total of 318, leaving 182 for the last; if the others
      ' fill more than the width, the last column falls back to 20.
      For iCol = 0 To lstCounter.Columns.Count - 2
         iTotalWidth = iTotalWidth + (lstCounter.Columns(iCol).Width + 6)
      Next
      iLastWidth = lstCounter.Width - iTotalWidth
      If (iLastWidth < 20) Then
         iLastWidth = 20
      End If
      ' Runs after ResetListColumns, which creates the columns this indexes.
      lstCounter.Columns.Item(lstCounter.Columns.Count - 1).Width = iLastWidth
   End Sub

   Private Sub MfpCounterInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      updateDisplay()
   End Sub
   ''' <summary>
   ''' 画面情報を更新する
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub updateDisplay()

      ' Each counter list is fetched once from the device's admin info, then read row by row
      ' below.
      Dim bySizeCount As CBySizeCounterInfoList
      Dim copyCounters As CCopyCounterInfoList
      Dim funcCount As CModeCounterInfoList
      Dim printCounters As CPrintCounterInfoList
      Dim scanFaxCounters As CScanFaxCounterInfoList
      Dim totalCount As CTotalCounterInfoList


      totalCount = m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList
      copyCounters = m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
      printCounters = m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
      scanFaxCounters = m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
      funcCount = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
      bySizeCount = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList

      Dim sTotalCounter As String
      Dim sFunction As String
      Dim sFunctionName As String
      Dim sAll As String
      Dim sClear As String
      Dim sPaperType As String

      Dim lvi As ListViewItem
      sTotalCounter = Library.CResource.GetResource("Message_Counter_TotalCounter", "", "")
      sAll = Library.CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
      ' The total rows have no detail value, so "-" fills their third cell.
      sClear = "-"
      'カウンタ情報の表示 合計
      lvi = lstCounter.Items.Add(sTotalCounter)
      lvi.SubItems.Add(sAll)
      lvi.SubItems.Add(sClear)
      lvi.SubItems.Add(totalCount.GetByType(CTotalCounterInfoList.ETotalCounterType2.TotalAndCopiesOrPrints).ToString())
      lvi = lstCounter.Items.Add("")
      lvi.SubItems.Add(Library.CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
      lvi.SubItems.Add(sClear)
      lvi.SubItems.Add(totalCount.GetByType(CTotalCounterInfoList.ETotalCounterType2.SidedTotal).ToString())
      lvi = lstCounter.Items.Add("")
      lvi.SubItems.Add(Library.CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
      lvi.SubItems.Add(sClear)
      lvi.SubItems.Add(totalCount.GetByType(CTotalCounterInfoList.ETotalCounterType2.DocumentCount).ToString())
      lvi = lstCounter.Items.Add("")
      lvi.SubItems.Add(Library.CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
      lvi.SubItems.Add(sClear)
      lvi.SubItems.Add(totalCount.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperCount).ToString())
      lvi = lstCounter.Items.Add("")
      lvi.SubItems.Add(Library.CResource.GetResource("Message_Counter_TotalCounter.TotalLarge", "", ""))
      lvi.SubItems.Add(sClear)
      lvi.SubItems.Add(totalCount.GetByType(CTotalCounterInfoList.ETotalCounterType2.TotalCopiesAndPrints11Large).ToString())

      '機能別
      sFunction = Library.CResource.GetResource("Message_Counter_Function", "", "")

      'コピーカウンタ情報の表示
      sFunctionName = Library.CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")
      Dim types As CCopyCounterInfoList.ETotalCopyCounterType()
      ' Enum.GetValues returns members in order of their underlying values, which sets the row
      ' order of this block.
      types = DirectCast(System.Enum.GetValues(GetType(CCopyCounterInfoList.ETotalCopyCounterType)), CCopyCounterInfoList.ETotalCopyCounterType())
      For index As Integer = 0 To types.Length - 1
         Dim mytype As CCopyCounterInfoList.ETotalCopyCounterType = types(index)
         Dim lCount As Int64 = copyCounters.GetByType(mytype)
         ' A member whose count is negative gets no row; zero is still shown.
         If 0 <= lCount Then
            lvi = lstCounter.Items.Add(sFunction)
            lvi.SubItems.Add(sFunctionName)
            ' Clearing both headings after the first row that is shown keeps them to one row.
            ' sFunction is not reset before the print and scan/fax blocks, so the function heading
            ' appears once across all three; if every copy count is negative, it moves to the
            ' first print row.
            sFunction = ""
            sFunctionName = ""
            'カウンタ名 
            lvi.SubItems.Add(Library.CResource.GetResource("Message_Counter_CopyCounter." + mytype.ToString, "", ""))
            lvi.SubItems.Add(lCount.ToString())
         End If
      Next

      'プリント　カウンタ情報の表示
      sFunctionName = Library.CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")
      ' Same pattern as the copy block, with its own sub-heading and key prefix.
      Dim ptypes As CPrintCounterInfoList.ETotalPrintCounterType()
      ptypes = DirectCast(System.Enum.GetValues(GetType(CPrintCounterInfoList.ETotalPrintCounterType)), CPrintCounterInfoList.ETotalPrintCounterType())
      For index As Integer = 0 To ptypes.Length - 1
         Dim mytype As CPrintCounterInfoList.ETotalPrintCounterType = ptypes(index)
         Dim lCount As Int64 = printCounters.GetByType(mytype)
         If 0 <= lCount Then
            lvi = lstCounter.Items.Add(sFunction)
            lvi.SubItems.Add(sFunctionName)
            sFunction = ""
            sFunctionName = ""
            'カウンタ名
            lvi.SubItems.Add(Library.CResource.GetResource("Message_Counter_PrintCounter." + mytype.ToString, "", ""))
            lvi.SubItems.Add(lCount.ToString())
         End If
      Next


      'スキャン・FAX　カウンタ情報の表示
      sFunctionName = Library.CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")
      ' Same pattern again, for the scan/fax counters.
      Dim sftypes As CScanFaxCounterInfoList.ETotalScanFaxCounterType()
      sftypes = DirectCast(System.Enum.GetValues(GetType(CScanFaxCounterInfoList.ETotalScanFaxCounterType)), CScanFaxCounterInfoList.ETotalScanFaxCounterType())
      For index As Integer = 0 To sftypes.Length - 1
         Dim mytype As CScanFaxCounterInfoList.ETotalScanFaxCounterType = sftypes(index)
         Dim lCount As Int64 = scanFaxCounters.GetByType(mytype)
         If 0 <= lCount Then
            lvi = lstCounter.Items.Add(sFunction)
            lvi.SubItems.Add(sFunctionName)
            sFunction = ""
            sFunctionName = ""
            'カウンタ名
            lvi.SubItems.Add(Library.CResource.GetResource("Message_Counter_ScanFaxCounter." + mytype.ToString, "", ""))
            lvi.SubItems.Add(lCount.ToString())
         End If

      Next


      'サイズ別
      sFunction = Library.CResource.GetResource("Message_Counter_BySizeCounter", "", "")

      'サイズ別カウンタ情報の表示
      For index As Integer = 0 To bySizeCount.Count - 1
         ' By-size entries are not filtered. Each one shows a size name and a paper type, looked
         ' up by appending SizeCode and PaperType to their key prefixes, and the by-size heading
         ' appears only on the first entry.
         Dim countinfo As CBySizeCounterInfo = bySizeCount(index)
         'サイズ名
         sFunctionName = Library.CResource.GetResource("Message_Counter_BySize." + countinfo.SizeCode, "", "")
         '用紙種類
         sPaperType = Library.CResource.GetResource("Message_Counter_PaperType." + countinfo.PaperType, "", "")

         lvi = lstCounter.Items.Add(sFunction)
         sFunction = ""

         lvi.SubItems.Add(sFunctionName)         'サイズ名
         lvi.SubItems.Add(sPaperType) '用紙種類
         lvi.SubItems.Add(countinfo.Count)
      Next

   End Sub

End Class
End Namespace
