' Shared helpers for a collection of program keys, each with send, scan and fax settings. They
' validate keys, count entries and clear keys linked to a deleted address book number or group
' number. They also build localized combo box option lists and list view columns, reset keys to
' scan or fax defaults, and filter clipboard keys before a paste. EditFlag is the state these
' methods share: ImportDataValidator sets OnError, RemoveAbbrData, RemoveGroupAbbrData and
' DeleteProgramKey move keys to NonData or DeleteData, and DataCount counts by it. The option
' lists and the defaults must agree, because SetDefaultValue_ScanFax writes values such as Jpeg,
' Fine, Text and Tiff that appear as item values in the Get*ItemList methods. Most option lists
' depend on the key's send group, target model or send mode, or on the device's market area and
' FoolsCap, so they change whenever those values change.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports AddressProgramKey = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey


Namespace Utility
  Public Class CProgramKey

#Region "ListView Subitem Index定数"
    ''' <summary>
    ''' Column indexes for the program key list view. CreateListColumns builds one column per
    ''' constant in this order, so the values 0 to 4 must stay contiguous and match the column
    ''' positions.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SEND_MODE As Integer = 3
    Public Const SUBITEM_ADDRESS As Integer = 4
#End Region

#Region "Enum"
    ''' <summary>
    ''' Nested enum numbered 0 to 2. The methods below compare against CEnumDefine.SendGroupType,
    ''' not this enum.
    ''' </summary>
    Public Enum SendGroupType
      All = 0
      Scan = 1
      Fax = 2
    End Enum
#End Region


#Region "Validator"
    ''' <summary>
    ''' Returns True when the key passes and False otherwise, with strErrorResource holding a
    ''' resource name for the message. The common check runs first and returns at once on failure,
    ''' so the send-mode check only runs for keys that pass it. Validater keeps its settings in
    ''' shared properties, so ErrorItem_ABBR and ErrorStatus must be set before each Execute, and
    ''' they stay as the last caller left them.
    ''' </summary>
    Public Shared Function Validator(ByVal objProgramKey As AddressProgramKey, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean) As Boolean

      ' Cleared at the start because the parameter is ByRef and a caller may reuse one variable
      ' across keys, as ImportDataValidator does.
      strErrorResource = ""
      If strErrorResource = "" Then
        '基本チェック（共通）
        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.AbbrNo
        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Necessary
        If Validater.Execute(objProgramKey) = False Then
          ' Only the first entry of ErrorLists is turned into a resource name; any further errors
          ' from the same Execute are not reported.
          strErrorResource = CValidateError.ToResource(CType(Validater.ErrorLists(0), Define.ErrorListItem).ErrorStatus, CType(Validater.ErrorLists(0), Define.ErrorListItem).ErrorFormatPatternValue)
        End If
        If strErrorResource <> "" Then
          Return False
        End If
      End If

      Select Case objProgramKey.WhatIsMySendMode
        Case CEnumDefine.SendModeType.Box
          'カスタムボックスチェック(エントリーの場合必須)
          If strUseBoxID <> "" Then
            ' An empty strUseBoxID skips the box check. The result is decided by the final test of
            ' strErrorResource, so a box failure counts only if this call leaves a resource name
            ' in that argument.
            CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
          End If

        Case CEnumDefine.SendModeType.None
          'SendModeがNoneの場合
          '通信設定とスキャン設定のチェック（通信/スキャン設定、Noneの場合必須）
          If blnDoSendTypeNoneCheck Then
            ' The key fails only when both settings are disabled, and either one enabled is enough
            ' to pass. With blnDoSendTypeNoneCheck False, as on import, a None key passes this
            ' step whatever its settings are.
            If objProgramKey.IsEnableCommunicationSetting = False And objProgramKey.IsEnableScanSetting = False Then
              Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
              Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
              ' Execute is not called again for this case, so the result comes only from this
              ' resource name; the two Validater properties are left set to these values.
              strErrorResource = "Error_NoneSendMode"
            End If
          End If
      End Select

      If strErrorResource = "" Then
        Return True
      End If

      Return False
    End Function

    ''' <summary>
    ''' Only entry keys (IsEntry) are validated, and False is passed for the None-mode check, so an
    ''' imported None key is not failed for having no settings. A failing key gets EditFlag OnError.
    ''' A passing key keeps its flag, so an OnError set earlier is not cleared here, and the error
    ''' text is discarded.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal sUseBoxID As String)
      '機種固有チェックを使用する
      Dim errorResource As String = ""
      For Each objProgramKey As AddressProgramKey In objProgramKeyCollection
        With objProgramKey
          ' AndAlso keeps Validator from running for non-entry keys, so their flags and
          ' Validater's shared state are left alone.
          If .IsEntry AndAlso Validator(objProgramKey, errorResource, sUseBoxID, False) = False Then
            .EditFlag = CEnumDefine.EEditFlag.OnError
          End If
        End With
      Next
    End Sub

    ''' <summary>
    ''' NoEditData, CreateData, UpdateData and OnError count as entries. Every other flag, such as NonData, DeleteData
    ''' or Duplicate, counts as empty. Example: 100 keys with 30 entries give 30 entries and 70 empty.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objProgramKeyCollection As CProgramKeyCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
      ' All three outputs are reset before counting, so values passed in by the caller never carry
      ' over; the empty count is derived by subtraction rather than counted.
      intEntryCount = 0
      intEmptyCount = 0
      intErrorCount = 0
      For Each objProgramKey As AddressProgramKey In objProgramKeyCollection
        Select Case objProgramKey.EditFlag
          Case CEnumDefine.EEditFlag.NoEditData, CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.UpdateData, CEnumDefine.EEditFlag.OnError
            intEntryCount += 1
        End Select
      Next
      intEmptyCount = objProgramKeyCollection.Count - intEntryCount
    End Sub

#End Region

#Region "CreateSendModeList"

    ''' <summary>
    ''' Appends to strSendModeList rather than replacing it, so pass Nothing for a fresh list; a
    ''' non-empty array keeps its existing entries in front. The order is fixed: seven transport
    ''' modes, Box only when IsSupportBox is true for the device, then Abbr, GroupAbbr, None and an
    ''' empty string. That gives 12 entries with Box and 11 without, so every index after Ifax
    ''' shifts by one between devices.
    ''' </summary>
    Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), ByVal _
                                         objParameterInfo As CParameterInfo, ByVal strSendGroup As String, ByVal objDeviceInfo As CDevice)
      AddSendModeList(strSendModeList, "Email")
      AddSendModeList(strSendModeList, "Fax")
      AddSendModeList(strSendModeList, "Ftp")
      AddSendModeList(strSendModeList, "Smb")
      AddSendModeList(strSendModeList, "IPAddressFax")
      AddSendModeList(strSendModeList, "SipFax")
      AddSendModeList(strSendModeList, "Ifax")
      If objParameterInfo.IsSupportBox(objDeviceInfo) Then
        AddSendModeList(strSendModeList, "Box")
      End If
      AddSendModeList(strSendModeList, "Abbr")
      AddSendModeList(strSendModeList, "GroupAbbr")
      AddSendModeList(strSendModeList, "None")
      ' The empty string is appended as an item of its own and takes the last index.
      AddSendModeList(strSendModeList, "")
    End Sub

    ''' <summary>
    ''' Grows the array by exactly one element per call with ReDim Preserve, so n names mean n
    ''' reallocations. Example: an array of 3 has UBound 2, so i is 3 and the new name goes to index
    ''' 3.
    ''' </summary>
    Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)
      ' Nothing is treated as an empty list. This branch is required because UBound throws on
      ' Nothing.
      If strSendModeList Is Nothing Then
        ReDim strSendModeList(0)
        strSendModeList(0) = strSendMode
      Else
        Dim i As Integer = UBound(strSendModeList) + 1
        ReDim Preserve strSendModeList(i)
        strSendModeList(i) = strSendMode
      End If
    End Sub

#End Region

#Region "IsEdited"
    ''' <summary>
    ''' Passes straight through to the collection; no scan of the keys happens here, and IsError
    ''' below works the same way.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
      Return objProgramKeyCollection.IsEdited
    End Function
#End Region

#Region "IsError"
    Public Shared Function IsError(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
      Return objProgramKeyCollection.IsError
    End Function
#End Region

#Region "アドレス帳削除時の座標マーク削除"
    ''' <summary>
    ''' Every Abbr-mode key that points at the given address number is reset to defaults and
    ''' flagged, so no key stays linked to that number. A non-numeric strAbbrNo changes nothing.
    ''' There is no Try here, unlike IsFoundLinkAbbrData, so a number too large for Integer throws
    ''' from CType and ends the loop, with earlier keys already changed.
    ''' </summary>
    Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String)
      If IsNumeric(strAbbrNo) = False Then
        Exit Sub
      End If
      For Each objProgramKey As AddressProgramKey In objProgramKeyCollection
        With objProgramKey
          If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
            ' The numbers are compared as integers, so "005" and "5" match. A key whose AbbrNo is
            ' not numeric is skipped.
            If IsNumeric(.SendConfiguration.AddressInfo.AbbrNo) AndAlso CType(.SendConfiguration.AddressInfo.AbbrNo, Integer) = CType(strAbbrNo, Integer) Then
              ' The flag is read before SetDefault and assigned after it, so the new flag depends
              ' on the state before the reset and the reset cannot overwrite it. Example: an Abbr
              ' key pointing at "05" with CreateData ends as NonData when "5" is removed, while
              ' one with NoEditData ends as DeleteData.
              Dim preEditFlag As CEnumDefine.EEditFlag = .EditFlag
              .SetDefault(False)
              Select Case preEditFlag
                ' A key whose flag was CreateData goes back to NonData. Every other flag, including NonData
                ' and OnError, becomes DeleteData.
                Case CEnumDefine.EEditFlag.CreateData
                  .EditFlag = CEnumDefine.EEditFlag.NonData
                Case Else
                  .EditFlag = CEnumDefine.EEditFlag.DeleteData
              End Select
            End If
          End If
        End With
      Next
    End Sub

    ''' <summary>
    ''' Returns True at the first Abbr key that links the number. A non-numeric number returns
    ''' False. A key whose AbbrNo is not numeric is skipped.
    ''' </summary>
    Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String) As Boolean
      ' Read-only check: it changes no flags. The Try swallows any exception, for example an
      ' OverflowException from CType on a number beyond Integer range. The function then returns
      ' False, because a match would already have left the loop.
      Dim blnReturnValue As Boolean = False
      Try
        If IsNumeric(strAbbrNo) = True Then
          For Each objProgramKey As AddressProgramKey In objProgramKeyCollection
            With objProgramKey
              If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
                If IsNumeric(.SendConfiguration.AddressInfo.AbbrNo) AndAlso CType(.SendConfiguration.AddressInfo.AbbrNo, Integer) = CType(strAbbrNo, Integer) Then
                  blnReturnValue = True
                  Exit For
                End If
              End If
            End With
          Next
        End If
      Catch ex As Exception
      Finally
      End Try
      Return blnReturnValue
    End Function

    ''' <summary>
    ''' The same reset as RemoveAbbrData, applied to GroupAbbr keys and the group number field. Abbr
    ''' keys are not touched, even when their AbbrNo equals the number.
    ''' </summary>
    Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String)
      If IsNumeric(strGroupAbbrNo) = False Then
        Exit Sub
      End If
      For Each objProgramKey As AddressProgramKey In objProgramKeyCollection
        With objProgramKey
          If .WhatIsMySendMode = CEnumDefine.SendModeType.GroupAbbr Then
            ' The numbers are compared as integers. A key whose GroupAbbrNo is not numeric is
            ' skipped.
            If IsNumeric(.SendConfiguration.AddressInfo.GroupAbbrNo) AndAlso CType(.SendConfiguration.AddressInfo.GroupAbbrNo, Integer) = CType(strGroupAbbrNo, Integer) Then
              ' Example: a GroupAbbr key with GroupAbbrNo "03" and flag UpdateData is matched by
              ' strGroupAbbrNo "3" and ends as DeleteData, while a matching CreateData key ends as
              ' NonData.
              Dim preEditFlag As CEnumDefine.EEditFlag = .EditFlag
              .SetDefault(False)
              Select Case preEditFlag
                Case CEnumDefine.EEditFlag.CreateData
                  .EditFlag = CEnumDefine.EEditFlag.NonData
                Case Else
                  .EditFlag = CEnumDefine.EEditFlag.DeleteData
              End Select
            End If
          End If
        End With
      Next
    End Sub

    ''' <summary>
    ''' Returns True at the first GroupAbbr key that links the number. A non-numeric number returns
    ''' False. A key whose GroupAbbrNo is not numeric is skipped.
    ''' </summary>
    Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String) As Boolean
      ' Swallows exceptions the same way IsFoundLinkAbbrData does, so any exception inside the
      ' loop yields False. Abbr keys are not examined.
      Dim blnReturnValue As Boolean = False
      Try
        If IsNumeric(strGroupAbbrNo) = True Then
          For Each objProgramKey As AddressProgramKey In objProgramKeyCollection
            With objProgramKey
              If .WhatIsMySendMode = CEnumDefine.SendModeType.GroupAbbr Then
                If IsNumeric(.SendConfiguration.AddressInfo.GroupAbbrNo) AndAlso CType(.SendConfiguration.AddressInfo.GroupAbbrNo, Integer) = CType(strGroupAbbrNo, Integer) Then
                  blnReturnValue = True
                  Exit For
                End If
              End If
            End With
          Next
        End If
      Catch ex As Exception
      Finally
      End Try
      Return blnReturnValue
    End Function
#End Region

#Region "Focus"

    ''' <summary>
    ''' Offers the four fax resolutions or the four scan resolutions, chosen by send group; any
    ''' other group gets an empty list. The first argument of each item is the value stored in the
    ''' setting, as SetDefaultValue_ScanFax writes "Fine"; the second is the localized display text.
    ''' </summary>
    Public Shared Function GetResolutionItemList(ByVal objProgramKey As AddressProgramKey) As ArrayList
      Dim objRetusnValue As New ArrayList
      Select Case objProgramKey.WhatIsMySendGroup
        Case CEnumDefine.SendGroupType.Fax
          With objRetusnValue
            .Add(New CComboBoxListItem("Normal", CResource.GetResource("FaxType_Normal")))
            .Add(New CComboBoxListItem("Fine", CResource.GetResource("FaxType_Fine")))
            .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("FaxType_SuperFine")))
            .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine")))
          End With
        Case CEnumDefine.SendGroupType.Scan
          With objRetusnValue
            .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200")))
            .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300")))
            .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400")))
            .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600")))
          End With
      End Select
      Return objRetusnValue
    End Function

    ''' <summary>
    ''' For Fax, a Color target offers only Pdf and Ifax offers only Tiff; other fax modes offer both. Scan
    ''' offers four formats. Any other group gets an empty list.
    ''' </summary>
    Public Shared Function GetFileFormatItemList(ByVal objProgramKey As AddressProgramKey) As ArrayList
      Dim objRetusnValue As New ArrayList
      Select Case objProgramKey.WhatIsMySendGroup
        Case CEnumDefine.SendGroupType.Fax
          With objRetusnValue
            ' Target model is checked before send mode, so a Color target gets Pdf only, even when
            ' its mode is Ifax.
            Select Case objProgramKey.WhatIsMyTargetModel
              Case CEnumDefine.TargetModelType.Color
                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
              Case Else
                Select Case objProgramKey.WhatIsMySendMode
                  Case CEnumDefine.SendModeType.Ifax
                    .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                  Case Else
                    .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                    .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                End Select
            End Select
          End With
        Case CEnumDefine.SendGroupType.Scan
          With objRetusnValue
            .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
            .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
            .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
          End With
      End Select
      Return objRetusnValue
    End Function

    ''' <summary>
    ''' Scan keys get eight image types, and every other group gets the first four of them in the
    ''' same order, so those four sit at the same index in both lists. Example: TextPrintedPhoto,
    ''' the Scan default, is at index 4 and exists only in the Scan list.
    ''' </summary>
    Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As AddressProgramKey) As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        If objProgramKey.WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
          .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
          .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
          .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
          .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
          .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
          .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
          .Add(New CComboBoxListItem("Map", CResource.GetResource("OriginalImage_Map")))
          .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))
        Else
          .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
          .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
          .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
          .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
        End If
      End With
      Return objRetusnValue
    End Function
    ''' <summary>
    ''' The list does not depend on send group: any target model gets two items, and Monochrome gets
    ''' three.
    ''' </summary>
    Public Shared Function GetAutoColorItemList(ByVal objProgramKey As AddressProgramKey) As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
        .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
        ' Black is offered only for a Monochrome target.
        If objProgramKey.WhatIsMyTargetModel() = CEnumDefine.TargetModelType.Monochrome Then
          .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))
        End If
      End With
      Return objRetusnValue
    End Function
    ''' <summary>
    ''' Nine steps that are not evenly spaced: -9, -6, -4, -2, 0, 2, 4, 6, 9. A stored density must
    ''' equal one of these strings to match an item; for example "-5" or "3" has no entry.
    ''' </summary>
    Public Shared Function GetDensityItemList() As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        .Add(New CComboBoxListItem("-9", CResource.GetResource("Density_D4")))
        .Add(New CComboBoxListItem("-6", CResource.GetResource("Density_D3")))
        .Add(New CComboBoxListItem("-4", CResource.GetResource("Density_D2")))
        .Add(New CComboBoxListItem("-2", CResource.GetResource("Density_D1")))
        .Add(New CComboBoxListItem("0", CResource.GetResource("Density_N")))
        .Add(New CComboBoxListItem("2", CResource.GetResource("Density_L1")))
        .Add(New CComboBoxListItem("4", CResource.GetResource("Density_L2")))
        .Add(New CComboBoxListItem("6", CResource.GetResource("Density_L3")))
        .Add(New CComboBoxListItem("9", CResource.GetResource("Density_L4")))
      End With
      Return objRetusnValue
    End Function

    ''' <summary>
    ''' Nine values from -2 to 6, so the range is not symmetric around 0: two steps below 0 and six
    ''' above.
    ''' </summary>
    Public Shared Function GetBackDensityItemList() As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        .Add(New CComboBoxListItem("-2", CResource.GetResource("BackDensity_D2")))
        .Add(New CComboBoxListItem("-1", CResource.GetResource("BackDensity_D1")))
        .Add(New CComboBoxListItem("0", CResource.GetResource("BackDensity_N")))
        .Add(New CComboBoxListItem("1", CResource.GetResource("BackDensity_L1")))
        .Add(New CComboBoxListItem("2", CResource.GetResource("BackDensity_L2")))
        .Add(New CComboBoxListItem("3", CResource.GetResource("BackDensity_L3")))
        .Add(New CComboBoxListItem("4", CResource.GetResource("BackDensity_L4")))
        .Add(New CComboBoxListItem("5", CResource.GetResource("BackDensity_L5")))
        .Add(New CComboBoxListItem("6", CResource.GetResource("BackDensity_L6")))
      End With
      Return objRetusnValue
    End Function
    ''' <summary>
    ''' Nineteen values, every integer from -9 to 9 inclusive, with 0 in the middle at index 9.
    ''' </summary>
    Public Shared Function GetBrightnessItemList() As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        .Add(New CComboBoxListItem("-9", CResource.GetResource("Brightness_M9")))
        .Add(New CComboBoxListItem("-8", CResource.GetResource("Brightness_M8")))
        .Add(New CComboBoxListItem("-7", CResource.GetResource("Brightness_M7")))
        .Add(New CComboBoxListItem("-6", CResource.GetResource("Brightness_M6")))
        .Add(New CComboBoxListItem("-5", CResource.GetResource("Brightness_M5")))
        .Add(New CComboBoxListItem("-4", CResource.GetResource("Brightness_M4")))
        .Add(New CComboBoxListItem("-3", CResource.GetResource("Brightness_M3")))
        .Add(New CComboBoxListItem("-2", CResource.GetResource("Brightness_M2")))
        .Add(New CComboBoxListItem("-1", CResource.GetResource("Brightness_M1")))
        .Add(New CComboBoxListItem("0", CResource.GetResource("Brightness_0")))
        .Add(New CComboBoxListItem("1", CResource.GetResource("Brightness_P1")))
        .Add(New CComboBoxListItem("2", CResource.GetResource("Brightness_P2")))
        .Add(New CComboBoxListItem("3", CResource.GetResource("Brightness_P3")))
        .Add(New CComboBoxListItem("4", CResource.GetResource("Brightness_P4")))
        .Add(New CComboBoxListItem("5", CResource.GetResource("Brightness_P5")))
        .Add(New CComboBoxListItem("6", CResource.GetResource("Brightness_P6")))
        .Add(New CComboBoxListItem("7", CResource.GetResource("Brightness_P7")))
        .Add(New CComboBoxListItem("8", CResource.GetResource("Brightness_P8")))
        .Add(New CComboBoxListItem("9", CResource.GetResource("Brightness_P9")))
      End With
      Return objRetusnValue
    End Function
    ''' <summary>
    ''' Scan gets 14 fixed sizes, then at most one Fls size chosen by the device's FoolsCap, then
    ''' the market area sizes: 3 for Japan or NorthAmerica, 4 for Other. Example: a Japanese device
    ''' with Fls2 gives 14 + 1 + 3 = 18 items. Fax gets 9 fixed sizes whatever the device, and any
    ''' other group gets an empty list. A FoolsCap or market area value not listed here adds
    ''' nothing.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice, ByVal objProgramKey As AddressProgramKey) As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        Select Case objProgramKey.WhatIsMySendGroup
          Case CEnumDefine.SendGroupType.Scan
            .Add(New CComboBoxListItem("A3", CResource.GetResource("SizeCode_A3")))
            .Add(New CComboBoxListItem("B4", CResource.GetResource("SizeCode_B4")))
            .Add(New CComboBoxListItem("A4", CResource.GetResource("SizeCode_A4")))
            .Add(New CComboBoxListItem("B5", CResource.GetResource("SizeCode_B5")))
            .Add(New CComboBoxListItem("A5", CResource.GetResource("SizeCode_A5")))
            .Add(New CComboBoxListItem("B6", CResource.GetResource("SizeCode_B6")))
            .Add(New CComboBoxListItem("A6", CResource.GetResource("SizeCode_A6")))
            .Add(New CComboBoxListItem("In11x17", CResource.GetResource("SizeCode_In11x17")))
            .Add(New CComboBoxListItem("In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14")))
            .Add(New CComboBoxListItem("In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11")))
            .Add(New CComboBoxListItem("In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2")))
            .Add(New CComboBoxListItem("In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2")))
            .Add(New CComboBoxListItem("8K_3", CResource.GetResource("SizeCode_8K_3")))
            .Add(New CComboBoxListItem("16K_3", CResource.GetResource("SizeCode_16K_3")))
            ' Select Case adds at most one Fls item, the one matching the device's cap, and None
            ' adds nothing.
            Select Case objDeviceInfo.WhatIsMyFoolsCap
              Case CEnumDefine.FoolsCapType.Fls1
                .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1")))
              Case CEnumDefine.FoolsCapType.Fls2
                .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2")))
              Case CEnumDefine.FoolsCapType.Fls3
                .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3")))
              Case CEnumDefine.FoolsCapType.Fls4
                .Add(New CComboBoxListItem("Fls4", CResource.GetResource("SizeCode_Fls4")))
              Case CEnumDefine.FoolsCapType.Fls5
                .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5")))
              Case CEnumDefine.FoolsCapType.Fls6
                .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6")))
              Case CEnumDefine.FoolsCapType.None
                'Nothing
            End Select
            Select Case objDeviceInfo.WhatIsMyMarketArea
              Case CEnumDefine.MarketAreaType.Japan
                .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard")))
                .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE")))
                .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL")))
              Case CEnumDefine.MarketAreaType.NorthAmerica
                .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6")))
                .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5")))
                .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325")))
              Case CEnumDefine.MarketAreaType.Other
                .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6")))
                .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13")))
                .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15")))
                .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18")))
            End Select
          Case CEnumDefine.SendGroupType.Fax
            ' Fax keeps 9 of the Scan sizes in the same relative order. It leaves out A6,
            ' In7_1_4x10_1_2, In5_1_2x8_1_2, 8K_3 and 16K_3 and adds nothing per device.
            .Add(New CComboBoxListItem("A3", CResource.GetResource("SizeCode_A3")))
            .Add(New CComboBoxListItem("B4", CResource.GetResource("SizeCode_B4")))
            .Add(New CComboBoxListItem("A4", CResource.GetResource("SizeCode_A4")))
            .Add(New CComboBoxListItem("B5", CResource.GetResource("SizeCode_B5")))
            .Add(New CComboBoxListItem("A5", CResource.GetResource("SizeCode_A5")))
            .Add(New CComboBoxListItem("B6", CResource.GetResource("SizeCode_B6")))
            .Add(New CComboBoxListItem("In11x17", CResource.GetResource("SizeCode_In11x17")))
            .Add(New CComboBoxListItem("In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14")))
            .Add(New CComboBoxListItem("In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11")))
        End Select
      End With
      Return objRetusnValue
    End Function
#End Region

#Region "LsitView"

    ''' <summary>
    ''' One column is built per SUBITEM_* constant, in index order, with headers taken from
    ''' resources. The address column's -2 width is passed on as it stands. A new column needs both
    ''' a new constant and an entry here.
    ''' </summary>
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
      Dim objRetusnValue As New CListView.CListColumnCollection
      With objRetusnValue
        .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
        .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
        .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_ProgramKeyName"), 150, HorizontalAlignment.Left, True))
        .Add(New CListView.CListColumn(SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode"), 55, HorizontalAlignment.Left, True))
        .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left, True))
      End With
      Return objRetusnValue
    End Function

    ''' <summary>
    ''' ListView.Clear removes all items as well as all columns, so the view is empty afterwards and
    ''' its rows must be added again. Columns are then re-added in the collection's order.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
      With lstView
        .Clear()
        For Each objListColumn As CListView.CListColumn In objListColumnCollection
          With objListColumn
            .AddColumn(lstView.Columns)
          End With
        Next
      End With
    End Sub

#End Region

#Region "SettingDefault"

    ''' <summary>
    ''' Normalizes a loaded collection. A key with IsExist False gets the full scan or fax defaults,
    ''' while an existing key only has zero or empty original size and zoom replaced. The FTP port
    ''' rule after that runs for every key, existing or not.
    ''' </summary>
    Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As CProgramKeyCollection)
      For Each objProgramKey As AddressProgramKey In objProgramKeyCollection
        If objProgramKey.IsExist = False Then
          SetDefaultValue_ScanFax(objProgramKey)
        Else
          With objProgramKey.ScanConfiguration.OriginalSize.Dimension
            ' The empty check must come first because CType("", Double) throws
            ' InvalidCastException; any other non-numeric string still throws and stops the loop.
            ' Example: X "0.00" becomes "30", and X "12.5" is kept.
            If .X = "" Then
              .X = "30"
            ElseIf CType(.X, Double) = 0 Then
              .X = "30"
            End If
            If .Y = "" Then
              .Y = "30"
            ElseIf CType(.Y, Double) = 0 Then
              .Y = "30"
            End If
          End With
          ' Zoom factors that are empty or zero become 1. A negative factor is kept, because only
          ' zero is tested.
          With objProgramKey.ScanConfiguration.Zoom.XYZoom
            If .X = "" Then
              .X = "1"
            ElseIf CType(.X, Double) = 0 Then
              .X = "1"
            End If
            If .Y = "" Then
              .Y = "1"
            ElseIf CType(.Y, Double) = 0 Then
              .Y = "1"
            End If
          End With
        End If

        With objProgramKey.SendConfiguration.AddressInfo.FtpServerMode
          ' Only the exact string "0" is replaced; "" or "00" stay as they are. 21 is the standard
          ' FTP control port.
          If .PortNo = "0" Then
            .PortNo = "21"
          End If
        End With
      Next
    End Sub

    ''' <summary>
    ''' Resets a key to defaults but keeps its name, send group, send mode and network fax model,
    ''' which are read before SetDefault(False) and written back after it.
    ''' </summary>
    Public Shared Sub SettingDefault(ByVal objProgramKey As AddressProgramKey)
      Dim strKeyName As String = objProgramKey.Name
      Dim strSendGroup As String = objProgramKey.SendConfiguration.SendGroup
      Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
      Dim strModel As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model
      With objProgramKey
        .SetDefault(False)
        .Name = strKeyName
        With .SendConfiguration
          .SendGroup = strSendGroup
          .AddressInfo.SendMode = strSendMode
        End With
        .FaxConfiguration.NetworkFaxMode.Model = strModel
      End With
      ' This runs last because SetDefaultValue_ScanFax chooses its values by WhatIsMySendGroup,
      ' which must see the restored send group rather than the reset one.
      SetDefaultValue_ScanFax(objProgramKey)
    End Sub

    ''' <summary>
    ''' These defaults must stay inside the option lists. Jpeg and TextPrintedPhoto appear only in
    ''' the Scan lists, Fine and Text in the Fax lists. Color-target fax defaults to Pdf and other fax to
    ''' Tiff, matching GetFileFormatItemList.
    ''' </summary>
    Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As AddressProgramKey)
      ' A new key supplies the base values and the group-specific fields are set on it; the key's
      ' whole ScanConfiguration is then replaced by the result of Copy. Any scan field not set
      ' here, such as zoom, or resolution for Scan, takes the value a new key has. For a group
      ' other than Scan or Fax, the whole configuration is a new key's.
      Dim objDefaultData As New AddressProgramKey
      With objDefaultData
        Select Case objProgramKey.WhatIsMySendGroup
          Case CEnumDefine.SendGroupType.Scan
            .ScanConfiguration.FileFormat = "Jpeg"
            .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
            .ScanConfiguration.OriginalSize.Dimension.X = "30"
            .ScanConfiguration.OriginalSize.Dimension.Y = "30"
          Case CEnumDefine.SendGroupType.Fax
            .ScanConfiguration.Resolution.Type = "Fine"
            Select Case objProgramKey.WhatIsMyTargetModel
              Case CEnumDefine.TargetModelType.Color
                .ScanConfiguration.FileFormat = "Pdf"
              Case Else
                .ScanConfiguration.FileFormat = "Tiff"
            End Select
            .ScanConfiguration.OriginalImage.Type = "Text"
            .ScanConfiguration.OriginalSize.Dimension.X = "30"
            .ScanConfiguration.OriginalSize.Dimension.Y = "30"
        End Select
        objProgramKey.ScanConfiguration = .ScanConfiguration.Copy
      End With
    End Sub

#End Region

#Region "DeleteProgramKey"
    ''' <summary>
    ''' NoEditData and UpdateData become DeleteData. CreateData, OnError and Duplicate become NonData. NonData and DeleteData
    ''' keep their flag.
    ''' </summary>
    Public Shared Sub DeleteProgramKey(ByVal objProgramKey As AddressProgramKey)
      With objProgramKey
        Select Case .EditFlag
          Case CEnumDefine.EEditFlag.NoEditData, CEnumDefine.EEditFlag.UpdateData
            .EditFlag = CEnumDefine.EEditFlag.DeleteData
          Case CEnumDefine.EEditFlag.CreateData
            .EditFlag = CEnumDefine.EEditFlag.NonData
          Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.Duplicate
            .EditFlag = CEnumDefine.EEditFlag.NonData
        End Select
        ' The name is cleared before SettingDefault because SettingDefault keeps whatever Name the
        ' key has across its reset.
        .Name = ""
        Call SettingDefault(objProgramKey)
      End With
    End Sub
#End Region

#Region "IFax GetItemList"

    ''' <summary>
    ''' Three Ifax compression choices, independent of the key and the device.
    ''' </summary>
    Public Shared Function GetCompressionItemList() As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        .Add(New CComboBoxListItem("MMR", CResource.GetResource("Ifax_Compression_Mmr")))
        .Add(New CComboBoxListItem("MR", CResource.GetResource("Ifax_Compression_Mr")))
        .Add(New CComboBoxListItem("MH", CResource.GetResource("Ifax_Compression_Mh")))
      End With
      Return objRetusnValue
    End Function

    ''' <summary>
    ''' Overload without a device: it always uses the A-size display names.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList() As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
      End With
      Return objRetusnValue
    End Function

    ''' <summary>
    ''' Every market gets the same three item values; NorthAmerica changes only the display text. A
    ''' stored A3 shows as Ledger there and as A3 elsewhere, so changing market never leaves a
    ''' stored value without a matching item.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice) As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        Select Case objDeviceInfo.WhatIsMyMarketArea
          Case CEnumDefine.MarketAreaType.NorthAmerica
            .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_Ledger")))
            .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_Legal")))
            .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_Letter")))
          Case Else
            .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
            .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
            .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
        End Select
      End With
      Return objRetusnValue
    End Function


    ''' <summary>
    ''' Ifax resolutions, a separate list from the overload that takes a key. The values use an
    ''' underscore form such as "200_100", not the scan form "Dpi200x200", so values from the two
    ''' lists cannot be swapped.
    ''' </summary>
    Public Shared Function GetResolutionItemList() As ArrayList
      Dim objRetusnValue As New ArrayList
      With objRetusnValue
        .Add(New CComboBoxListItem("600_600", CResource.GetResource("Ifax_Resolution_600_600")))
        .Add(New CComboBoxListItem("400_400", CResource.GetResource("Ifax_Resolution_400_400")))
        .Add(New CComboBoxListItem("200_200", CResource.GetResource("Ifax_Resolution_200_200")))
        .Add(New CComboBoxListItem("200_100", CResource.GetResource("Ifax_Resolution_200_100")))
      End With
      Return objRetusnValue
    End Function
#End Region

#Region "GetPasteEnableData"
    ''' <summary>
    ''' ペースト可能なデータを取得
    ''' </summary>
    ''' <param name="objClipProgramKeyCollection">対象データ</param>
    ''' <returns>ペースト可能なデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As CProgramKeyCollection, _
                                              ByVal objMyDeviceInfo As CDevice, _
                                              ByVal objParameterInfo As CParameterInfo) As CProgramKeyCollection
      ' Clipboard keys are copied into a new collection in their original order. Ifax, SipFax and
      ' IPAddressFax keys are dropped when the device does not support that mode, and every other
      ' mode, Box included, is kept. Example: Email, Ifax and Abbr keys pasted onto a device
      ' without Ifax give two keys, Email and Abbr. The clipboard collection is only read.
      Dim objProgramKeyCollection As New CProgramKeyCollection
      For Each objProgramKey As AddressProgramKey In objClipProgramKeyCollection
        Dim objPasteProgramKey As AddressProgramKey = Nothing
        With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
          Select Case objProgramKey.WhatIsMySendMode
            Case CEnumDefine.SendModeType.Ifax    'Ifax
              If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                objPasteProgramKey = objProgramKey.Copy
              End If
            Case CEnumDefine.SendModeType.SipFax  'Sip Fax
              If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                objPasteProgramKey = objProgramKey.Copy
              End If
            Case CEnumDefine.SendModeType.IPAddressFax 'IPAddress Fax 
              If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                objPasteProgramKey = objProgramKey.Copy
              End If
            Case CEnumDefine.SendModeType.Abbr '座標
              '登録されている状態が同じのもの（エントリー or 登録済み... or その他)
              '２件連続指定 or 切り取り後ペースト の場合登録済みデータとなるので'
              '一律許可
              objPasteProgramKey = objProgramKey.Copy
            Case Else
              objPasteProgramKey = objProgramKey.Copy
          End Select
          ' Nothing here means the key's mode was filtered out above, so the key is skipped and
          ' later keys move up one position.
          If objPasteProgramKey Is Nothing = False Then
            objProgramKeyCollection.Add(objPasteProgramKey.Copy)
          End If
        End With
      Next
      Return objProgramKeyCollection
    End Function
#End Region

  End Class
End Namespace
