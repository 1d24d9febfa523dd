' Pulls speed-dial address records or track records from an older device into the in-memory
' CDevice through a new CDeviceImportController for each call. Each load fills the common settings
' from the stored parent form and parameter info. It then sets a row limit, the import item and
' item-specific options, executes, merges the returned collection into objDeviceInfo, and runs
' that collection's import validator. The result is a message key: empty after a successful merge,
' a failed-load key for NG status or when nothing was merged, and a cancel key on cancel.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility

Namespace GUI.Main.Controls

Public Class CDeviceAccess

#Region " 共通 "

    ''' <summary>親フォーム</summary>
    Private myParentForm As System.Windows.Forms.Form

    ''' <summary>パラメタ情報</summary>
    Private myParameterInfo As CParameterInfo

#End Region

#Region " コンストラクタ "

    ''' <summary>コンストラクタ</summary>
    Public Sub New(ByVal _ParentForm As System.Windows.Forms.Form _
                    , ByVal _ParameterInfo As CParameterInfo)
        ' Both values are kept for every later load: the form for the library's common settings,
        ' the parameter info for titles, help paths and per-device capability checks.
        myParentForm = _ParentForm
        myParameterInfo = _ParameterInfo
    End Sub

#End Region

#Region " IDeviceImportLibインタフェース設定 "

    ''' <summary>共通設定を行う</summary>
    Private Sub setCommonSetting(ByVal objCommonSetting As CCommonSetting, ByVal blnZenkaku As Boolean)
        With objCommonSetting
            .ParentForm = CType(myParentForm, System.Windows.Forms.Form)
            .MessageBoxTitle = myParameterInfo.MessageBoxTitle
            ' The help file path is the configured help folder plus a fixed file name, joined with
            ' a backslash.
            .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
            ' The caller decides this flag. Both loaders pass whether the device's MarketArea
            ' string equals "Japan".
            .IsJapan = blnZenkaku
        End With
    End Sub

#End Region

#Region " 宛先系 - 宛先情報の取得 "

    ''' <summary>古い機種（OLD）から宛先情報をインポートする</summary>
    ''' <param name="objDeviceInfo"></param>
    ''' <param name="intSelectRow">再読込中に発生したエラーを再選択</param>
    ''' <returns>処理結果</returns>  
    Public Function LoadAbbrFromOldDevice(ByVal intListStartRowCount As Integer, _
                                        ByVal intListSelectRowCount As Integer, _
                                                     ByRef objDeviceInfo As CDevice, _
                                         ByVal intSelectRow As Integer) As String

        ' Connect lib
        Dim objLib As New CDeviceImportController()
        ' Setting and request data
        Dim objSettingAndRequest As Data.CRequest
        Dim strResultKey As String = ""
        ' It stays 0, the same value used for All, when LimitListSelect matches neither case.
        Dim lSelectRow As Integer
        Dim iImportCont As Integer

        With objLib

            objSettingAndRequest = .Request
            ' 共通設定
            setCommonSetting(objSettingAndRequest.CommonSetting _
                            , objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")
            ' ==========================================================================
            ' Adds setting and request data
            ' import limit
            With objSettingAndRequest.ImportLimitSetting
                ' ListTo limits the import to a row window whose start and count come from the
                ' caller.
                .Limit = Constant.Fixed.ELimit.ListTo
                .ListStartRowCount = intListStartRowCount
                .ListSelectRowCount = intListSelectRowCount
            End With
            ' ==========================================================================
            ' import item
            objSettingAndRequest.ImportItem = Constant.Fixed.EImportItem.Addresses

            With objSettingAndRequest.AbbrRequestItems.SendModeOptions
                ' Each send mode is requested only if the parameter info reports that the device
                ' supports it.
                .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)
                .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, "")
                ' FAX2機種も判別するように対応
                If .Fax Then
                    ' Second-fax support is checked only when fax is supported, so FAX2Support is
                    ' never True without Fax.
                    .FAX2Support = myParameterInfo.IsSupportFax2nd(objDeviceInfo, "")
                Else
                    .FAX2Support = False
                End If
                .FTP = myParameterInfo.IsSupportFtp(objDeviceInfo, "")
                .SMB = myParameterInfo.IsSupportSmb(objDeviceInfo, "")
                ' Scanner destinations are never requested.
                .Scanner = False

                ' This IsJapan flag comes from the WhatIsMyMarketArea enum, while the
                ' common-setting flag comes from the MarketArea string. The two use different
                ' sources.
                If objDeviceInfo.WhatIsMyMarketArea = Device.Common.CEnumDefine.MarketAreaType.Japan Then
                    .IsJapan = True
                Else
                    .IsJapan = False
                End If

            End With

            ' auto change
            objSettingAndRequest.AbbrRequestItems.AutoChange = False
            ' End of setting and request data


            ' ==========================================================================
            ' Executes
            objLib.Execute()

            ' Check result
            Select Case objLib.Result.Status

                Case Constant.Fixed.EStatus.OK
                    ' All passes row 0 to AddressAbbr, and One passes the caller's intSelectRow.
                    Select Case objLib.Result.LimitListSelect
                        Case Constant.Fixed.ELimitListSelect.All
                            lSelectRow = 0
                        Case Constant.Fixed.ELimitListSelect.One
                            lSelectRow = intSelectRow
                    End Select

                    ' 宛先のレコードの取得(OLD)
                    iImportCont = CAbbr.AddressAbbr(objLib.Result.DataObject.DeviceData.Address.AbbrCollection, objDeviceInfo.DeviceData.Address.AbbrCollection, lSelectRow)

                    '==========================================================================
                    ' 読込み後のデータ整合性チェック処理追加（新仕様）
                    '==========================================================================
                    CAbbr.ImportDataValidator(objDeviceInfo.DeviceData.Address.AbbrCollection, "")


                    ' The validator has already run on the merged collection. A merge count of
                    ' zero is still reported as a failed load even though the status is OK.
                    If iImportCont > 0 Then
                        strResultKey = ""
                    Else
                        strResultKey = "Message_FailedDataLoad"
                    End If

                ' An NG status leaves objDeviceInfo untouched, since the merge only happens in the
                ' OK branch.
                Case Constant.Fixed.EStatus.NG
                    strResultKey = "Message_FailedDataLoad"

                ' A cancel is reported with its own key so the caller can tell it apart from a
                ' failure.
                Case Constant.Fixed.EStatus.Cancel
                    strResultKey = "Message_CancelDataLoad"
            End Select

        End With


        Return strResultKey

    End Function

#End Region

#Region " 認証系 - トラック情報の取得 "

    ''' <summary>古い機種（OLD）からトラック情報をインポートする</summary>
    ''' <param name="objDeviceInfo"></param>
    ''' <returns>処理結果</returns>  
    Public Function LoadTrackFromOldDevice(ByRef objDeviceInfo As CDevice) As String

        ' Connect lib
        Dim objLib As New CDeviceImportController()
        ' An empty key signals success to the caller. It is replaced only in the branches below.
        Dim strResultKey As String = ""
        Dim i As CTrackInfo

        With objLib

            ' ==========================================================================
            ' Adds setting and request data

            ' common setting
            ' 共通設定
            setCommonSetting(.Request.CommonSetting _
                            , objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

            ' ==========================================================================
            With .Request.ImportLimitSetting
                ' ListCountOnly caps the number of rows at the count of free track slots in the
                ' current authentication data.
                .Limit = Constant.Fixed.ELimit.ListCountOnly
                .LimitMaxRowCount = CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
            End With

            ' ==========================================================================
            ' import item
            .Request.ImportItem = Constant.Fixed.EImportItem.Track


            With .Request.TrackRequestItems
                ' The request carries whether the device's track type is password-based, as
                ' reported by the parameter info.
                .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)

                ' Names of tracks already in the collection are sent in KeyList. Entries with an
                ' empty track name are skipped.
                For Each i In objDeviceInfo.DeviceData.Authentication.TrackCollection
                    If i.TrackSetting.TrackName <> "" Then
                        .KeyList.Add(i.TrackSetting.TrackName)
                    End If
                Next
            End With

            ' End of setting and request data

            ' ==========================================================================
            ' Executes
            .Execute()

            ' Check result
            Select Case .Result.Status

                Case Constant.Fixed.EStatus.OK

                    ' Track
                    Dim iImportCont As Integer
                    ' The returned tracks are merged into the device's own track collection. The
                    ' validator then checks them against the auth setting and the security
                    ' setting.
                    iImportCont = CTrack.AuthTrack(.Result.DataObject.DeviceData.Authentication.TrackCollection, _
                                                   objDeviceInfo.DeviceData.Authentication.TrackCollection, True)
                    '==========================================================================
                    'import後のvalidate処理
                    '==========================================================================
                    CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                               objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                               objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    ' As with addresses, an OK status that merged no tracks is reported as a
                    ' failed load.
                    If iImportCont > 0 Then
                        strResultKey = ""
                    Else
                        strResultKey = "Message_FailedDataLoad"
                    End If

                Case Constant.Fixed.EStatus.NG
                    strResultKey = "Message_FailedDataLoad"

                ' Cancel gets its own message key. NG and an empty merge share the failed-load
                ' key.
                Case Constant.Fixed.EStatus.Cancel
                    strResultKey = "Message_CancelDataLoad"

            End Select

        End With

        Return strResultKey

    End Function

#End Region

End Class

End Namespace
