' Converts a V60 user authentication setting into the V69 form. ConvertItem copies the common,
' auth, track and public user blocks field by field into a destination it creates when Nothing,
' and calls ConvertList once per Active Directory domain entry. Three values are rewritten on the
' way: a DeviceAndServer auth type takes the stored default, five server function limits come from
' On/Off strings, and a UserSelect track type is resolved by IsNeedTrack. Sub-objects of the
' destination are filled in place, so they must already exist.
Namespace V60toV69.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' 認証設定の変換を行う
		''' </summary>
		''' <param name="source">保持情報V60</param>
		''' <param name="dest">保持情報V69</param>
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV60.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV69.Device.UserAuth.CAuthSetting
			' dest is ByRef, so a newly created setting reaches the caller's variable as well as
			' the return value.
			If dest Is Nothing Then
				dest = New v4.DataObjectV69.Device.UserAuth.CAuthSetting
			End If
			Dim i As Integer = 0

			With dest

				'共通設定 
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With
				'装置 / サーバー認証設定
				With .AuthMode
					'なぜかDefaultモードから実行するとV41で保持されている、AuthTypeがDeviceAndServerのままになってしまう
					'なのでその場合Defaultで保持している値をセットするようにする
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						' The result is whatever DefaultAuthType holds, so V69 receives
						' DeviceAndServer only if the default itself holds it. Any other AuthType
						' is copied unchanged.
						.AuthType = source.AuthMode.DefaultAuthType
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
						' The list is always replaced with a new one, so entries an existing
						' destination held are dropped. Entries are converted in source order, and
						' a source list with zero entries leaves the result empty.
						.ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next

						'ローカル認証時Printの機能制限
						With .FunctionLimit
							' Of these fourteen copies, the five for Print, Scan, PrintSend, Copy
							' and FaxSend are overwritten just below from string fields, so only
							' the other nine keep the copied value.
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
							.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
							.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
						End With
					End With

					' This block runs after the plain copy, so it sets the final values. Only a
					' value equal to Off gives False; any other string, including an empty or
					' missing one, gives True. For example, EnablePrint2 = On sets IsEnablePrint
					' True even when the V60 IsEnablePrint was False. dest is named in full
					' because the enclosing With now refers to the source.
					With source.AuthMode.ServerSetting.FunctionLimit
						'データ変換
						If .EnablePrint2 = "Off" Then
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
				'TrackID追加 2017.04.08
				With .TrackMode
					' Any track type other than UserSelect is copied unchanged. UserSelect becomes
					' OnWithUserAuthentication when IsNeedTrack is True and None otherwise, so
					' UserSelect itself never reaches V69.
					.TrackType = source.TrackMode.TrackType
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				' Public user values are copied unchanged. The TotalPrint, BwPrint, ColorPrint,
				' ColorSend and FunctionLimit sub-objects are filled in place on the destination,
				' not replaced.
				With .PublicUserSetting
					.AuthNo = source.PublicUserSetting.AuthNo  'AuthNo追加 2017.04.08
					.UserType = source.PublicUserSetting.UserType
					'【Unlimited,SimpleLimit,NumberLimit】
					.Address = source.PublicUserSetting.Address
					'ユーザー名
					.UserName = source.PublicUserSetting.UserName
					'上書き設定
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					'パスワード
					.Password = source.PublicUserSetting.Password
					'部門IDターゲット
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					'トラックID
					.TrackID = source.PublicUserSetting.TrackID
					'トラック名
					.TrackName = source.PublicUserSetting.TrackName
					'アイコン設定
					.IconID = source.PublicUserSetting.IconID
					'累積情報生成有 / 全合計
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With
					'累積情報生成有 / 白黒印刷枚数
					With .BwPrint
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					'累積情報生成有 / カラー印刷枚数
					'枚数Sub
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					'累積情報生成有 / カラー送信設定
					With .ColorSend
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With
					'機能制限
					With .FunctionLimit
						'Disable時にCreateされるのは、一元上ありえない するButtonからだけだから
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
						.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
						.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
					End With
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Builds a new V69 domain entry from one V60 entry by copying Index, Entry and the domain
		''' name. ConvertItem calls it once per list element, so source must not be Nothing.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim objList As New v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			With objList
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return objList
		End Function

	End Class
End Namespace
