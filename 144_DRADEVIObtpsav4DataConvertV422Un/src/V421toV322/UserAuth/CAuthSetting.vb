' Copies a V421 authentication setting into the V322 form. ConvertItem walks the common mode, the
' auth mode with its server setting and function limits, the track mode, and the settings for
' users without authentication. It calls ConvertList once for each Active Directory domain entry
' to build a fresh V322 entry. The nested groups inside dest are written into rather than
' replaced, so they must already exist. Every source group is read without null checks.
Option Strict On

#Region " Imports "


#End Region

Namespace V421toV322.UserAuth
	''' <summary>
	'''   認証設定クラス
	''' </summary>
	<Serializable()> _
	Public Class CAuthSetting

		''' <summary>
		'''   認証設定オブジェクトデータ変換
		''' </summary>
		''' <param name="source">変換元設定</param>
		''' <param name="dest">変換先設定</param>
		''' <returns>変換先設定</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, Optional ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting = Nothing) _
		 As DataObjectV322.Device.UserAuth.CAuthSetting
			Dim n As Integer = 0

			' dest is ByRef, so a caller passing a Nothing variable receives the new object
			' through it too.
			If dest Is Nothing Then dest = New DataObjectV322.Device.UserAuth.CAuthSetting

			With dest

				' コモンモード
				With .CommonMode
					' CommonMode and every other nested group below are filled in place. Only the
					' domain list is ever reallocated.
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				' 認証モード
				With .AuthMode
					.AuthType = source.AuthMode.AuthType
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' A new list replaces any list already in a reused dest, so stale domains
						' are dropped. The loop then appends one entry per source item in order
						' and leaves the list empty when the source count is 0.
						.ActiveDirectoryDomainInfoList = New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For n = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							' Each element becomes a separate new V322 object, so source and
							' destination lists share no entries.
							.ActiveDirectoryDomainInfoList.Add(value:=ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(n)))
						Next
						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
						End With
					End With
				End With

				' トラックモード
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				' 認証なしユーザー用設定
				With .PublicUserSetting
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					' The overwrite flag and the password are copied as a pair without any check
					' between them.
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName
					With .FunctionLimit
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
					End With
					With .TotalPrint
						' The limit and its on/off flag are copied independently, so a limit is
						' kept even when the flag is off.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With
					With .BwPrint
						' The black-and-white and colour groups carry an extra IsPrint flag that
						' the total group lacks.
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					With .ColorSend
						' Only the send permission exists for colour sending, so no limit is
						' copied here.
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With
				End With

			End With

			Return dest
		End Function

		''' <summary>
		'''   Active Directory ドメイン情報リスト
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
		 As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' A single V322 entry per call. The caller adds it to the list.
			Dim dest As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' 関数値
			ConvertList = dest

			' 処理
			With dest
				' The return value was set to dest above, so these writes show up in the returned
				' object, and the function ends without an explicit Return.
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

		End Function

	End Class
End Namespace
