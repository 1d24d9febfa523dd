' Shared helpers for address-book entries held in CAbbrCollection slots: they validate entries,
' rewrite search keys and send modes, count entries, filter pasted entries, fill free slots and
' build the list-view columns. Validator runs per-mode checks first and the general Validater only
' when those pass. ImportDataValidator applies Validator to every filled slot and records failures
' in EditFlag, which DataCount later reads. A paste goes through GetPasteEnableData, which filters
' clipboard entries by what this device supports, and then through AddressAbbr, which places them
' into NonData slots from a start row. Overloads that take DataObject types convert each entry to
' DataObjectV23 through the V20toV23 converter.
Imports System.Collections
Imports System.Text
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.MfpService.Control
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility.CValidateError
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace Utility
  Public Class CAbbr
    Inherits CommonBase

    '引数の略名をチェック 20140819
    Public Shared Function Validator(ByVal objAbbr As DataObjectV23.Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String) As Boolean
      strErrorResource = ""

      '必須チェック BOX_ID 20140826
      Select Case objAbbr.WhatIsMySendMode
        Case CEnumDefine.SendModeType.Box
          ' With an empty box ID the Box check is skipped and only the general validation below
          ' applies.
          If strUseBoxID <> "" Then
            CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
          End If
        Case CEnumDefine.SendModeType.Ftp
          ' The FTP port check is given the port number from Validater's default entry,
          ' DefAddress_Abbr.
          CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource, Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
      End Select

      ' The general validation runs only if the mode-specific check left no error. The first error
      ' found is the one reported.
      If strErrorResource = "" Then
        If Not Validater.Execute(objAbbr) Then
          ' Validater's status and format pattern are turned into a resource key. This is the only
          ' place where a failure from Execute becomes text.
          strErrorResource = ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
        End If
      End If

      'エラーがあった場合は使い分けをする。
      If strErrorResource = "" Then
        Return True
      End If
      Return False
    End Function

    Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As CAbbrCollection, ByVal sUseBoxID As String)

      ' The message text is not returned from this method. Callers see a failure only through the
      ' entry's EditFlag.
      Dim errorResource As String = ""
      For Each objAbbr As DataObjectV23.Device.Address.CAbbr In objAbbrCollection
        With objAbbr
          ' Only slots holding an entry are checked. Failures are marked OnError, and
          ' Validator clears the reused error string on each call.
          If (.IsEntry) Then
            If Validator(objAbbr, errorResource, sUseBoxID) = False Then
              .EditFlag = CEnumDefine.EEditFlag.OnError
            End If
          End If
        End With
      Next
    End Sub


    ''' <summary>
    ''' 項目毎の変換依頼
    ''' </summary>
    ''' <param name="objAbbrCollection"></param>
    ''' <remarks></remarks>
    Public Shared Sub ConvertItemData(ByVal objAbbrCollection As CAbbrCollection)
      ' Each entry whose key is one of the ten listed in IsJapaneseSearchKey becomes "Other". Any
      ' other key, including "Other" itself, is left as it is.
      For Each objAbbr As DataObjectV23.Device.Address.CAbbr In objAbbrCollection
        If IsJapaneseSearchKey(objAbbr) Then
          objAbbr.SearchKey = "Other"
        End If
      Next
    End Sub

    Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObjectV23.Device.Address.CAbbr) As Boolean
      ' Each listed Case has an empty body, so a match leaves the Select and reaches Return True.
      ' Only Case Else returns False. For example, "Ka" gives True and "Other" gives False.
      Select Case objAbbr.SearchKey
        Case "Aa"
        Case "Ka"
        Case "Sa"
        Case "Ta"
        Case "Na"
        Case "Ha"
        Case "Ma"
        Case "Ya"
        Case "RaWa"
        Case "Ascii"
        Case Else
          Return False
      End Select

      Return True
    End Function

    ''' <summary>
    ''' This overload has the same logic as the one above, but works on the DataObject entry types.
    ''' </summary>
    Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DataObject.Device.Address.CAbbrCollection)
      For Each objAbbr As DataObject.Device.Address.CAbbr In objAbbrCollection
        If IsJapaneseSearchKey(objAbbr) Then
          objAbbr.SearchKey = "Other"
        End If
      Next
    End Sub
    Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObject.Device.Address.CAbbr) As Boolean
      Select Case objAbbr.SearchKey
        Case "Aa"
        Case "Ka"
        Case "Sa"
        Case "Ta"
        Case "Na"
        Case "Ha"
        Case "Ma"
        Case "Ya"
        Case "RaWa"
        Case "Ascii"
        Case Else
          Return False
      End Select

      Return True
    End Function

    Public Shared Sub DataCount(ByVal objAbbrCollection As CAbbrCollection, _
                ByRef intEntryCount As Integer, _
                ByRef intEmptyCount As Integer, _
                ByRef intErrorCount As Integer)
      ' The ByRef outputs are reset here, so any values passed in are ignored.
      intEntryCount = 0
      intEmptyCount = 0
      intErrorCount = 0
      For Each objAbbr As DataObjectV23.Device.Address.CAbbr In objAbbrCollection
        Select Case objAbbr.EditFlag
          ' Only NoEditData, CreateData, UpdateData and OnError count as entries. Every other flag, such as NonData, counts as
          ' empty. For example, 100 slots with 30 such entries gives 70 empty.
          Case CEnumDefine.EEditFlag.NoEditData, CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData, CEnumDefine.EEditFlag.OnError
            intEntryCount += 1
        End Select
      Next
      ' The empty count is derived from the total, not counted directly. An empty collection gives
      ' 0 for both counts.
      intEmptyCount = objAbbrCollection.Count - intEntryCount
    End Sub

    ''' <summary>
    ''' These are sub-item indexes for the list view. CreateListColumns passes them as column
    ''' indexes in this same order, 0 through 6.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SEND_MODE As Integer = 3
    Public Const SUBITEM_ADDRESS As Integer = 4
    Public Const SUBITEM_WELL_USE As Integer = 5
    Public Const SUBITEM_SEARCH_KEY As Integer = 6
    Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, _
                         ByVal objParameterInfo As CParameterInfo, _
                         ByVal objDeviceInfo As CDevice)

      ' The nine mode names are appended in this fixed order. If the array passed in already holds
      ' items, they are kept and the new names follow them.
      AddSendModeList(strSendModeList, "Email")
      AddSendModeList(strSendModeList, "Fax")
      AddSendModeList(strSendModeList, "Ftp")
      AddSendModeList(strSendModeList, "Smb")
      AddSendModeList(strSendModeList, "IPAddressFax")
      AddSendModeList(strSendModeList, "SipFax")
      AddSendModeList(strSendModeList, "Ifax")

      AddSendModeList(strSendModeList, "Box")
      AddSendModeList(strSendModeList, "None")
    End Sub

    Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, _
                       ByVal strSendMode As String)

      ' A Nothing array becomes a one-element array. Otherwise ReDim Preserve grows the array by
      ' one. For example, an array of 2 items (UBound 1) gets ubIndex 2 and ends with 3 items.
      If strSendModeList Is Nothing Then
        ReDim strSendModeList(0)
        strSendModeList(0) = strSendMode
      Else
        Dim ubIndex As Integer = UBound(strSendModeList) + 1
        ReDim Preserve strSendModeList(ubIndex)
        strSendModeList(ubIndex) = strSendMode
      End If
    End Sub

    Public Shared Function IsEdited(ByVal objAbbrCollection As CAbbrCollection) As Boolean
      Return objAbbrCollection.IsEdited
    End Function

    Public Shared Function IsError(ByVal objAbbrCollection As CAbbrCollection) As Boolean
      Return objAbbrCollection.IsError
    End Function

    ''' <summary>
    ''' This is the DataObject overload. It fills NonData slots the same way as the overload below,
    ''' but each target slot receives a new V23 object converted from the source, not the source
    ''' itself. The count returned is the number of entries placed.
    ''' </summary>
    Public Shared Function AddressAbbr(ByVal objFromData As DataObject.Device.Address.CAbbrCollection, ByVal objToData As CAbbrCollection, ByVal intEditStartRow As Integer) As Integer
      Dim FromIndex As Integer
      Dim ToIndex As Integer = intEditStartRow
      Dim returnIndex As Integer = 0
      For FromIndex = 0 To objFromData.Count - 1
        For ToIndex = intEditStartRow To objToData.Count - 1

          If objToData(ToIndex).EditFlag = CEnumDefine.EEditFlag.NonData Then
            '各項目を設定
            objFromData(FromIndex).EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Edit
            objFromData(FromIndex).AbbrNo = objToData(ToIndex).AbbrNo

            objToData(ToIndex) = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(objFromData(FromIndex), Nothing)

            ' The scan for the next source entry starts after the slot just filled, so no slot is
            ' used twice.
            intEditStartRow = ToIndex + 1
            returnIndex = returnIndex + 1
            Exit For
          End If
        Next ToIndex
      Next FromIndex
      Return returnIndex
    End Function

    Public Shared Function GetComLineItemList() As ArrayList

      Dim objItemList As New ArrayList
      With objItemList
        ' Each item has a fixed key (None, Line1 or Line2) and localized display text. "Line1" is
        ' the same value that GetPasteEnableData forces on fax entries.
        .Add(New CComboBoxListItem("None", CResource.GetResource("CommLine_None", "", "")))
        .Add(New CComboBoxListItem("Line1", CResource.GetResource("CommLine_1", "", "")))
        .Add(New CComboBoxListItem("Line2", CResource.GetResource("CommLine_2", "", "")))
      End With

      Return objItemList
    End Function

    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
      Dim objListColumnCollection As MainControl.CListView.CListColumnCollection = New MainControl.CListView.CListColumnCollection
      With objListColumnCollection

        .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))  'ステータス
        .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))  'No.
        .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DialName", "", ""), 150, HorizontalAlignment.Left, True))  'ダイアル名
        .Add(New CListView.CListColumn(SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))  '送信モード
        .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))  'アドレス
        .Add(New CListView.CListColumn(SUBITEM_WELL_USE, CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))  'よく使う場所
        'アドレス帳　サーチキー追加 20100302
        .Add(New CListView.CListColumn(SUBITEM_SEARCH_KEY, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))  'サーチキー
      End With

      Return objListColumnCollection
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
      With lstView

        ' ListView.Clear removes the items as well as the columns. The columns are then rebuilt in
        ' the order of the collection.
        .Clear()
        For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
          objListColumn.AddColumn(.Columns)
        Next
      End With
    End Sub

    Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As CDeviceManagementInfo, _
                                              ByVal objClipAbbrCollection As CAbbrCollection, _
                                              ByVal objMyDeviceInfo As CDevice, _
                                              ByVal objMyDeviceManagementInfo As CDeviceManagementInfo, _
                                              ByVal objParameterInfo As GUI.CParameterInfo) As CAbbrCollection
      ' The result is a new collection. Clipboard entries that are not accepted are dropped, so
      ' the result can be shorter than the clipboard.
      Dim objEnableAbbrCollection As CAbbrCollection = New CAbbrCollection
      Dim objMyAbbr As DataObjectV23.Device.Address.CAbbr
      For Each objClipAbbr As DataObjectV23.Device.Address.CAbbr In objClipAbbrCollection
        objMyAbbr = Nothing

        With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
          Select Case objClipAbbr.WhatIsMySendMode
            Case CEnumDefine.SendModeType.Box
              ' A Box entry is accepted only when both devices have the same MAC address, that is,
              ' when the copy and the paste target are the same device.
              If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                objMyAbbr = objClipAbbr.Copy
              End If

            Case CEnumDefine.SendModeType.Fax
              If .IsSupportFax Then
                objMyAbbr = objClipAbbr.Copy

                ''アドレス帳ペースト時の通信回線がセットであるもの場合
                If (Not objMyAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo) AndAlso (Not .IsSupportFax2nd) Then
                  objMyAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                End If
              End If

            Case CEnumDefine.SendModeType.Email
              ' Email entries are accepted based on IsSupportPrint, not on a separate email flag.
              If .IsSupportPrint Then
                objMyAbbr = objClipAbbr.Copy
              End If


            Case CEnumDefine.SendModeType.Ftp, CEnumDefine.SendModeType.Smb
              If .IsSupportScan Then
                objMyAbbr = objClipAbbr.Copy
              End If

            Case CEnumDefine.SendModeType.IFax
              If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                objMyAbbr = objClipAbbr.Copy
              End If

            ' None entries, and any send mode not listed here, leave objMyAbbr as Nothing and are
            ' not pasted.
            Case CEnumDefine.SendModeType.None

            Case CEnumDefine.SendModeType.SipFax
              If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                objMyAbbr = objClipAbbr.Copy
              End If

            Case CEnumDefine.SendModeType.IPAddressFax
              If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                objMyAbbr = objClipAbbr.Copy
              End If

          End Select
        End With

        ' Each accepted entry is copied again when it is added, so the collection holds its own
        ' object. The Line1 change above was made on a copy, so the clipboard entry stays
        ' unchanged.
        If Not objMyAbbr Is Nothing Then
          'objエントリーを追加
          objEnableAbbrCollection.Add(objMyAbbr.Copy)
        End If
      Next
      ' For devices outside the Japan market, search keys in the pasted entries are mapped to
      ' "Other" by ConvertItemData.
      If objMyDeviceInfo.WhatIsMyMarketArea <> CEnumDefine.MarketAreaType.Japan Then
        ConvertItemData(objEnableAbbrCollection)
      End If
      Return objEnableAbbrCollection
    End Function

    ''' <summary>
    ''' Returns OK without a prompt when the edited slot is NonData or when the send group type did
    ''' not change. For example, going from Fax (FAX) to Ftp (Scan) shows the prompt. If the user
    ''' answers No, the method returns No before anything is changed.
    ''' </summary>
    Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As DataObjectV23.Device.Address.CAbbr, ByVal objEditAbbr As DataObjectV23.Device.Address.CAbbr, ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objParameterInfo As CParameterInfo) As DialogResult

      Dim eOriginalSendgroupType As CEnumDefine.SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
      Dim eEditSendgroupType As CEnumDefine.SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

      If objEditAbbr.EditFlag = CEnumDefine.EEditFlag.NonData Then Return DialogResult.OK
      If eEditSendgroupType = eOriginalSendgroupType Then Return DialogResult.OK

      Dim lngAbbrCount As Integer
      Dim lngCount As Integer
      Dim lngNewNo As Integer
      Dim objMessage As CMessageBox
      objMessage = New CMessageBox(objParameterInfo.MessageBoxTitle)
      If objMessage.ShowYesNoMsg("Message_ComfirmChangeComMode") = DialogResult.No Then
        Return DialogResult.No
      End If

      For Each objGroup As DataObjectV23.Device.Address.CGroupAbbr In objGroupAbbrCollection
        With objGroup
          ' For example, with the new type Scan, each group whose send group is not Scan loses
          ' this entry's number from its AbbrNoList.
          If .IsEntry Or .IsError Then
            ' A DoNotCare type fits every group, so nothing is unlinked.
            If eEditSendgroupType <> CEnumDefine.SendGroupType.DoNotCare Then
              If .WhatIsMySendGroup() <> eEditSendgroupType Then
                lngNewNo = -1
                lngAbbrCount = .AbbrNoList.Count
                For lngCount = 0 To lngAbbrCount - 1
                  If CInt(.AbbrNoList.Item(lngCount)) = CInt(objEditAbbr.AbbrNo) Then
                    lngNewNo = lngCount
                    Exit For
                  End If
                Next
                If lngNewNo <> -1 Then
                  .AbbrNoList.RemoveAt(lngNewNo)
                  ' Removing the entry may fix a group's error, so an OnError group is reset to
                  ' NoEditData.
                  If .EditFlag = CEnumDefine.EEditFlag.OnError Then .EditFlag = CEnumDefine.EEditFlag.NoEditData
                  lngAbbrCount -= 1
                End If

                '指定された登録先を削除することによってグループに登録されている登録先が0件になる場合
                'グループ設定情報を削除する
                If lngAbbrCount = 0 Then
                  CGroupAbbr.DeleteGroupAbbr(objGroup, objProgramKeyCollection)
                End If
              End If
            End If
          End If
        End With
      Next

      For Each objProgramKey As DataObjectV23.Device.Address.CProgramKey In objProgramKeyCollection
        With objProgramKey
          If .IsEntry Or .IsError Then
            If eEditSendgroupType <> CEnumDefine.SendGroupType.DoNotCare Then
              If .WhatIsMySendGroup() <> eEditSendgroupType Then
                ' Only program keys that point at an entry (mode Abbr) with this entry's number
                ' are deleted, and only when their group type is different from the new type.
                If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
                  If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then
                    CProgramKey.DeleteProgramKey(objProgramKey)
                  End If
                End If
              End If
            End If
          End If
        End With
      Next

      ' The list view is refreshed after the groups and program keys have changed. This also
      ' happens when the new type is DoNotCare and nothing was unlinked.
      objParameterInfo.UpdateListViewByDeleteSpeedDial()

      Return DialogResult.OK
    End Function

    Private Shared Function GetSendGroupType(ByVal strSendMode As String) As CEnumDefine.SendGroupType

      ' Ftp and Smb map to Scan and Fax maps to FAX. The other listed modes, including "", map to
      ' DoNotCare. SipFax, IPAddressFax and any unlisted mode reach End Function without a Return,
      ' so they give the enum's default value of zero.
      Select Case strSendMode
        Case "Email"
          Return CEnumDefine.SendGroupType.DoNotCare
        Case "Ftp"
          Return CEnumDefine.SendGroupType.Scan
        Case "Smb"
          Return CEnumDefine.SendGroupType.Scan
        Case "Fax"
          Return CEnumDefine.SendGroupType.FAX
        Case "Box"
          Return CEnumDefine.SendGroupType.DoNotCare
        Case "Ifax"
          Return CEnumDefine.SendGroupType.DoNotCare
        Case "Abbr"
          Return CEnumDefine.SendGroupType.DoNotCare
        Case "GroupAbbr"
          Return CEnumDefine.SendGroupType.DoNotCare
        Case "UniversalSend"
          Return CEnumDefine.SendGroupType.DoNotCare
        Case "None"
          Return CEnumDefine.SendGroupType.DoNotCare
        Case ""
          Return CEnumDefine.SendGroupType.DoNotCare
        Case "SipFax"
        Case "IPAddressFax"
      End Select
    End Function

    Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As CAbbrCollection, ByVal _SendMode As CEnumDefine.SendModeType, ByVal _TargetModel As CEnumDefine.TargetModelType)
      ' Only a Fax or SipFax target does anything. Any other target mode leaves the collection
      ' unchanged.
      If _SendMode = CEnumDefine.SendModeType.Fax Then
        Exit Sub
      ElseIf _SendMode = CEnumDefine.SendModeType.SipFax Then
        ' Each fax entry is converted. The fax number moves into the SipFax field and the fax field is emptied.
        For Each objAbbr As DataObjectV23.Device.Address.CAbbr In objAbbrCollection
          If objAbbr.SendConfiguration.AddressInfo.SendMode <> CEnumDefine.SendModeType.Fax.ToString Then Continue For
          objAbbr.SendConfiguration.AddressInfo.SendMode = CEnumDefine.SendModeType.SipFax.ToString
          objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
          objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""
          ' The converted entry also records the target model name, in its string form, in the
          ' network fax settings.
          objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
        Next
      End If
    End Sub

    ''' <summary>
    ''' Converted entries are appended after anything already in objToData. The target is not
    ''' cleared first.
    ''' </summary>
    Public Shared Sub ConvertCollection(ByVal objFromData As DataObject.Device.Address.CAbbrCollection, ByVal objToData As CAbbrCollection)
      For FromIndex As Integer = 0 To objFromData.Count - 1
        '全項目をコピー
        objToData.Add(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(objFromData(FromIndex), Nothing))
      Next FromIndex
    End Sub


    ''' <summary>
    ''' Fills target slots flagged NonData, in order, from intEditStartRow onward. Returns how many
    ''' source entries were placed, which is less than the source count when free slots run out.
    ''' </summary>
    Public Shared Function AddressAbbr(ByVal objFromData As CAbbrCollection, ByVal objToData As CAbbrCollection, ByVal intEditStartRow As Integer) As Integer
      Dim FromIndex As Integer
      Dim ToIndex As Integer = intEditStartRow
      Dim returnIndex As Integer = 0
      For FromIndex = 0 To objFromData.Count - 1
        For ToIndex = intEditStartRow To objToData.Count - 1

          If objToData(ToIndex).EditFlag = CEnumDefine.EEditFlag.NonData Then
            '各項目を設定
            objFromData(FromIndex).EditFlag = CEnumDefine.EEditFlag.CreateData
            objFromData(FromIndex).AbbrNo = objToData(ToIndex).AbbrNo
            ' The source object itself is stored in the slot, not a copy, so both collections
            ' share it. It keeps the slot's AbbrNo and is flagged CreateData.
            objToData(ToIndex) = objFromData(FromIndex)

            ' Moving the start row past the slot just filled stops the next source entry from
            ' landing in the same slot. For example, start row 5 with slots 5 and 7 flagged NonData
            ' and three sources: the first goes to 5, the second to 7, the third is skipped, and 2
            ' is returned.
            intEditStartRow = ToIndex + 1
            returnIndex = returnIndex + 1
            Exit For
          End If
        Next ToIndex
      Next FromIndex
      Return returnIndex
    End Function

  End Class
End Namespace
