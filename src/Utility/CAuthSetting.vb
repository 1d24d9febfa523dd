' Wraps the user-authentication settings object with checks, combo-box lists and a domain-name fix
' for the settings screens. Validator is the entry point for checking. It first runs the general
' Validater check, and only if that passes does it run SecurityValidator, which rejects three
' options when the administrator security level is high. Errors go back to the caller through
' ByRef outputs: one resource string for the general check, and two parallel arrays of item codes
' and resource keys for the security check. The item-list functions build new lists on each call,
' and UpdateSmbData rewrites the NTLM domain in place.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Namespace Utility
	Public Class CAuthSetting

#Region "プロパティ"

#Region "変更フラグ"
		''' <summary>
		''' Forwards the data object's own flag. The class keeps no state, so every member here is
		''' Shared and works only on the object passed in.
		''' </summary>
		Public Shared Function IsEdited(ByVal objAuthSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsEdited
		End Function
#End Region

#Region "エラーフラグ"
		Public Shared Function IsError(ByVal objAuthSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsError
		End Function
#End Region

#Region "ユーザー認証＋部門認証"
		''' <summary>
		''' True only for the UserAuthAndTrack mode; every other SimpleAuthenticateMode value falls
		''' through to False.
		''' </summary>
		Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As Boolean
			Select Case objAuthSetting.SimpleAuthenticateMode
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
					Return True
			End Select
			Return False
		End Function
#End Region

#End Region

#Region "メソッド"

#Region "Validator"
		''' <summary>
		''' バリデート作業を行います
		''' </summary>
		''' <param name="objAuthSetting">設定を行った入力値</param>
		''' <param name="objSecurity">管理者設定値</param>
		''' <param name="strErrorResource">エラーリソース値</param>
		''' <returns>処理成功If True</returns>
		''' <remarks></remarks>
		Public Shared Function Validator(ByVal objAuthSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal objSecurity As CSecurity, _
																	 ByRef strErrorResource As String, ByRef strSecurityErrorResourceList As String(), ByRef objSecurityErrorItemList As Constant.Fixed.AUTH_SETTING()) As Boolean
			'エラーリソースの初期化
			strErrorResource = ""
			' The general check runs first. On failure its status and format pattern become the
			' single error resource, the security check is skipped and EditFlag is left unchanged.
			If Not Validater.Execute(objAuthSetting) Then
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			End If

			' Reached only when the general check passed. Validator does not clear the security
			' arrays, so they are written only when SecurityValidator finds an error.
			If Not SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) Then
				'エラーが発生した場合
				objAuthSetting.EditFlag = CEnumDefine.EEditFlag.OnError '変更ありでエラー
				Return False
			End If

			Return True
		End Function

#End Region

#Region "EnumerationItemListクラス"

#Region "制限 動作 ItemList"
		''' <summary>
		''' Each item pairs a fixed key string with its localized text from CResource, and the order
		''' of the Add calls is the order of the returned list.
		''' </summary>
		Public Shared Function GetLimitActionItemList() As ArrayList
			Dim objItemList As New ArrayList
			With objItemList
				.Add(New CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing")))
				.Add(New CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing")))
			End With
			Return objItemList
		End Function
#End Region

#Region "認証方式 ItemList"
		Public Shared Function GetAuthTypeItemList() As ArrayList
			Dim objItemList As New ArrayList
			With objItemList
				.Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
				.Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server")))
			End With
			Return objItemList
		End Function
#End Region

#Region "サーバー種別 ItemList"
		Public Shared Function GetServerTypeItemList() As ArrayList
			Dim objItemList As New ArrayList
			With objItemList
				.Add(New CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory")))
				.Add(New CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm")))
				.Add(New CComboBoxListItem("Ntlmv2", CResource.GetResource("ServerType_Ntlmv2")))
				.Add(New CComboBoxListItem("Nds", CResource.GetResource("ServerType_Nds")))
			End With
			Return objItemList
		End Function
#End Region

#End Region

#Region "SecurityValidator"
		Public Shared Function SecurityValidator(ByVal objAuthSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal objSecurity As CSecurity, _
																						 ByRef strErrorResource As String(), ByRef objErrorItem As Constant.Fixed.AUTH_SETTING()) As Boolean
			' Below the high security level nothing is checked, the output arrays are not touched
			' and the result is True.
			If Not objSecurity.IsSerurityLevelHigh Then Return True

			' Counts the errors found so far and is also the next free index in both output
			' arrays. The arrays stay parallel: entry i of objErrorItem names the setting whose
			' resource key is entry i of strErrorResource.
			Dim intErrorCount As Integer = 0

			If objAuthSetting.CommonMode.IsNoAuthPrintOn Then
				' ReDim Preserve to upper bound intErrorCount grows each array by one per error
				' and cuts off any longer array passed in. Example: with no-auth print off, list
				' on and public user on, entries are written at 0 and 1, both arrays end with
				' length 2, and the function returns False.
				ReDim Preserve objErrorItem(intErrorCount)
				ReDim Preserve strErrorResource(intErrorCount)
				objErrorItem(intErrorCount) = Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
				strErrorResource(intErrorCount) = "Error_SecurityMode_BanNoAuthPrint"
				intErrorCount += 1
			End If

			If objAuthSetting.AuthMode.IsListOn Then
				ReDim Preserve objErrorItem(intErrorCount)
				ReDim Preserve strErrorResource(intErrorCount)
				objErrorItem(intErrorCount) = Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
				strErrorResource(intErrorCount) = "Error_SecurityMode_BanUserListOn"
				intErrorCount += 1
			End If

			If objAuthSetting.AuthMode.IsPublicUser Then
				ReDim Preserve objErrorItem(intErrorCount)
				ReDim Preserve strErrorResource(intErrorCount)
				objErrorItem(intErrorCount) = Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
				strErrorResource(intErrorCount) = "Error_SecurityMode_BanPublicUser"
				intErrorCount += 1
			End If

			' All three checks always run, so the caller gets every banned option at once rather
			' than only the first.
			If intErrorCount > 0 Then Return False

			Return True
		End Function
#End Region

#Region "Microsoft推奨によるドメイン名・ワークグループは全て大文字に変換"
		Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting)
			' Only the NTLM domain field is rewritten, in place on the passed object, with the
			' result of CStringUtil.ConvertToUpper.
			oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
		End Sub
#End Region

#End Region

	End Class
End Namespace
