' Converts a v54 user-authentication setting into the v612 form. ConvertItem copies the common,
' authentication-mode, track and public-user sections in turn into a reused or newly created
' destination, and calls ConvertList once per Active Directory domain entry. Two values are
' rewritten rather than copied: the v54 "DeviceAndServer" auth type becomes the default auth type,
' and a "UserSelect" track type is resolved through IsNeedTrack. Five server function-limit flags
' are finally taken from string fields instead of the boolean copies.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth

Namespace V54toV612.UserAuth
	Public Class CAuthSetting


		''' -----------------------------------------------------------------------------
		''' <summary>
		'''認証設定アイテムを変換する
		''' </summary>
		''' <param name="source">変換元アイテム(v54)</param>
		''' <param name="dest">変換先アイテム(v612)</param>
		''' <param name="IsNeedTrack">トラック情報有りか否か</param>
		''' <returns>変換先アイテム(v612)</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CAuthSetting, _
									  ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting
			' Index is only the loop counter over the domain list.
			Dim Index As Integer = 0
			' dest is ByRef, so a new setting made here replaces the caller's Nothing. Its nested
			' section objects must come with it, since they are written in place.
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.CAuthSetting
			End If

			With dest
				'共通設定の設定を行う。
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				'認証方式設定を変換する。
				With .AuthMode
					' Any auth type other than "DeviceAndServer" passes through as the same
					' string.
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						'engには、DeviceAndServerが存在しない。（DeviceAndServerのデフォルトのAuthTypeになる）
						.AuthType = CStr(source.AuthMode.DefaultAuthType)
					Else
						.AuthType = source.AuthMode.AuthType
					End If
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
						' The list is replaced, not merged, so entries already in a reused dest
						' are dropped; source entries are added in order, one new object each.
						.ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
						Next
						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
							.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
							' These overrides must stay after the boolean copies above, because
							' they overwrite the print, print-send, copy, scan and fax-send flags.
							' Only the exact string "Off" gives False; any other value, such as
							' "On" or Nothing, gives True.
							With source.AuthMode.ServerSetting.FunctionLimit
								If .EnablePrint2 = "Off" Then
									' The inner With points at the source, so the target is named
									' through dest in full.
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
								End If

								If .EnablePrintSend2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
								End If

								If .EnableCopy2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
								End If

								If .EnableScan2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
								End If

								If .EnableFaxSend2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
								End If
							End With
						End With
					End With
				End With

				'トラック設定を変換する。
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
					' The check reads the value just copied. For example, "UserSelect" with
					' IsNeedTrack True becomes "OnWithUserAuthentication", and with False it
					' becomes "None"; any other track type is kept as copied.
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				'公開ユーザー設定を変換する。
				With .PublicUserSetting
					' Public user fields, including the password, are copied unchanged.
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName
					.IconID = source.PublicUserSetting.IconID

					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With

					With .BwPrint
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
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With

					' Unlike the server limits, these flags are copied directly with no "Off"
					' mapping.
					With .FunctionLimit
						.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
						.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
						.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
						.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
						.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
						.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
						.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
						.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
					End With
				End With
			End With

			' The returned object is the same one left in dest.
			Return dest
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		'''Active Directoryドメイン情報を変換する
		''' </summary>
		''' <param name="source">変換元アイテム(v54)</param>
		''' <returns>変換先アイテム(v612)</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function ConvertList(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Each call builds a new domain entry, so no v54 object ends up in the v612 list.
			Dim dest As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

	End Class

End Namespace
