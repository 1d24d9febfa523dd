' Runs whole-device operations on a CDeviceData by handing each part to its own helper class.
' SettingDefaultCollection resets program keys, tracks, users and administrator settings to
' defaults. AllValidator checks tracks and then users against the authentication and security
' settings and against the matching collections in the device's DeviceDataB02. CheckDefaultData
' compares one stored entry in each of three address collections with newly built defaults and
' reports any mismatch in a message box.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility

Namespace Utility

	Public Class CCommon

		''' <summary>
		''' CDeviceDataの中身をデフォルト値で埋める
		''' </summary>
		''' <param name="objDeviceData">data</param>
		''' <remarks></remarks>
		Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As CDeviceData)
			With objDeviceData
				' Each helper is handed only its own sub-object of the device data.
				CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)
				CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
				CUser.SettingDefaultCollection(.Authentication.UserCollection)
				CAdmin.SettingDefaultCollection(.DeviceAdminSetting)
			End With
		End Sub

		''' <summary>
		''' ClassB02に基づいたバリデートを実施します。
		''' </summary>
		''' <param name="objDeviceData"></param>
		''' <remarks></remarks>
		Public Shared Sub AllValidator(ByRef objDeviceData As CDeviceData, ByVal objDeviceInfo As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice)
			' Tracks are validated before users. Both checks receive the same authentication and
			' security settings, and the user check also gets the track collection and whether
			' track settings are visible for this device.
			With objDeviceData
				'トラック
				CTrack.AllValidator(.Authentication.AuthSetting, _
													.DeviceAdminSetting.PermanentSetting.Security, _
													.Authentication.TrackCollection, _
													objDeviceInfo.DeviceDataB02.Authentication.TrackCollection)
				'ユーザー
				CUser.AllValidator(.Authentication.AuthSetting, _
													 .DeviceAdminSetting.PermanentSetting.Security, _
													 .Authentication.TrackCollection, _
													 CUser.IsVisibleTrackSetting(objDeviceInfo), _
													 .Authentication.UserCollection, _
													 objDeviceInfo.DeviceDataB02.Authentication.UserCollection)
			End With
		End Sub

		''' <summary>
		''' CreateDataObjectで作成したクラス(KN-Secure用)でもデフォルト値であることをチェックする
		''' </summary>
		''' <param name="objDeviceData">data</param>
		''' <remarks></remarks>
		Public Shared Sub CheckDefaultData(ByVal objDeviceData As CDeviceData)
			Dim intIndex As Integer

			Dim objAbbr As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
			With objDeviceData.Address.AbbrCollection
				' Only the item at index 1999 is checked. Its number and edit flag are first
				' copied onto a new object, so Equals compares just the remaining fields. The
				' first test checks the constructor's values and the second checks the values
				' after SetDefault.
				intIndex = 1999
				objAbbr.AbbrNo = .Item(intIndex).AbbrNo
				objAbbr.EditFlag = .Item(intIndex).EditFlag
				If Not objAbbr.Equals(.Item(intIndex)) Then
					MsgBox("CAbbrのNewメソッドで違います")
				End If
				objAbbr.SetDefault()
				If Not objAbbr.Equals(.Item(intIndex)) Then
					MsgBox("CAbbrのSetDefaultメソッドで違います")
				End If
			End With

			Dim objGroupAbbr As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CGroupAbbr
			With objDeviceData.Address.GroupAbbrCollection
				' The group abbreviation and program-key checks follow the same pattern, each on
				' the item at index 99.
				intIndex = 99
				objGroupAbbr.GroupAbbrNo = .Item(intIndex).GroupAbbrNo
				objGroupAbbr.EditFlag = .Item(intIndex).EditFlag
				If Not objGroupAbbr.Equals(.Item(intIndex)) Then
					MsgBox("CGroupAbbrのNewメソッドで違います")
				End If
				objGroupAbbr.SetDefault()
				If Not objGroupAbbr.Equals(.Item(intIndex)) Then
					MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
				End If
			End With

			Dim objProgramKey As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey
			With objDeviceData.Address.ProgramKeyCollection
				intIndex = 99
				objProgramKey.KeyNo = .Item(intIndex).KeyNo
				objProgramKey.EditFlag = .Item(intIndex).EditFlag
				If Not objProgramKey.Equals(.Item(intIndex)) Then
					MsgBox("CProgramKeyのNewメソッドで違います")
				End If
				objProgramKey.SetDefault()
				If Not objProgramKey.Equals(.Item(intIndex)) Then
					MsgBox("CProgramKeyのSetDefaultメソッドで違います")
				End If
			End With
		End Sub

	End Class

End Namespace
