' Converts V55 user-authentication settings into the V322 model. ConvertItem copies the common,
' authentication, tracking and public-user sections, and rewrites the values that the target model
' represents differently. Combined authentication types collapse to a single type, and a
' user-selected track type is resolved by the caller's flag. String-valued function limits
' override the copied booleans. ConvertList converts one Active Directory domain entry and is
' called once per entry while ConvertItem rebuilds the domain list.
Namespace V55toV322.UserAuth
Public Class CAuthSetting

	''' <summary>
	''' Fills dest in place, creates it only when it is Nothing, and returns it. IsNeedTrack matters
	''' only when the source track type is UserSelect.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV322.Device.UserAuth.CAuthSetting

		Dim iCount As Int32 = 0

		If dest Is Nothing Then
			dest = New DataObjectV322.Device.UserAuth.CAuthSetting
		End If

		With dest
			With .CommonMode
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
				.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
			End With
			With .AuthMode
				' A combined device-and-server type is replaced by the source's default
				' authentication type. The device-and-external-server type becomes plain Device.
				' Every other type passes through unchanged.
				If source.AuthMode.AuthType = "DeviceAndServer" Then
					'AuthTypeにDefault認証手段を設定する
					.AuthType = source.AuthMode.DefaultAuthType
				ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
					.AuthType = "Device"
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
					'"Ver2.4.0"  Issue No.102  2012/05/09  Active Directory用の追加　---ADD START---
					.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
					' The domain list is recreated on every call, so any entries already in dest
					' are dropped rather than merged. The count and order of entries follow the
					' source list.
					.ActiveDirectoryDomainInfoList = New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
					For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCount)))
					Next
					'Issue No.102  2012/05/09  Active Directory用の追加　----ADD END----

					With .FunctionLimit
						.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
						.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

						'Print (Unityで非対応だったため処理無効(0)にしていたが、Limitとして実装)
						With source.AuthMode.ServerSetting.FunctionLimit
							' These string limits run after the boolean copies above and overwrite
							' five of them. Off gives False, and any other value, such as All or
							' BlackOnly, gives True. Box, manual address input and scan to USB
							' keep the booleans copied above.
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
				End With
			End With
			With .TrackMode
				'Unity TrackTypeは3パターンのみ. 変換先5パターンうち1パターン(Windooes Single Sign on)は変換不可.
				.TrackType = source.TrackMode.TrackType
				' The source type is copied first, and only UserSelect is then rewritten: it
				' becomes OnWithUserAuthentication when IsNeedTrack is True, and None otherwise.
				If .TrackType = "UserSelect" Then
					If IsNeedTrack = True Then
						.TrackType = "OnWithUserAuthentication"
					Else
						.TrackType = "None"
					End If
				End If
			End With
			With .PublicUserSetting
				.AuthNo = source.PublicUserSetting.AuthNo
				.UserType = source.PublicUserSetting.UserType
				.Address = source.PublicUserSetting.Address
				.UserName = source.PublicUserSetting.UserName
				.OverWritePassword = source.PublicUserSetting.OverWritePassword
				.Password = source.PublicUserSetting.Password
				.TargetTrackType = source.PublicUserSetting.TargetTrackType
				.TrackID = source.PublicUserSetting.TrackID
				.TrackName = source.PublicUserSetting.TrackName
				With .TotalPrint
					.Limit = source.PublicUserSetting.TotalPrint.Limit
					.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					' The IsPrint values copied here and for ColorPrint are later overwritten by
					' the print-rights rule derived from the string function limits.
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
				With .FunctionLimit
					.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

					'Print (Unityで非対応だったため処理無効(0)にしていたが、Limitとして実装)
					With source.PublicUserSetting.FunctionLimit
						' This is the same override as for the server function limit: Off disables
						' the function and any other string enables it.
						If .EnablePrint2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
						End If
						If .EnablePrintSend2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
						End If
						If .EnableCopy2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
						End If
						If .EnableScan2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
						End If
						If .EnableFaxSend2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
						End If

						'暫定対応
						'Function Limitのカラー種指定を先頭ページ印刷に設定するため、
						'Print権をColorPrintとBWPrintに反映
						If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
							' Print rights come from the print, print-send and copy limits, and
							' All in any of them wins over BlackOnly. For example, Print2
							' BlackOnly with Copy2 All grants both colour and black-and-white
							' printing. If none of the three is All or BlackOnly, both rights are
							' denied. The scan and fax limits play no part here.
							dest.PublicUserSetting.ColorPrint.IsPrint = True
							dest.PublicUserSetting.BwPrint.IsPrint = True
						ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
							dest.PublicUserSetting.ColorPrint.IsPrint = False
							dest.PublicUserSetting.BwPrint.IsPrint = True
						Else
							dest.PublicUserSetting.ColorPrint.IsPrint = False
							dest.PublicUserSetting.BwPrint.IsPrint = False
						End If

						'Function LimitのScanまたはFaxの許可(All)がある場合、Color Sendを有効にする
						If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
							' Colour send is enabled only when the scan or the fax-send limit is
							' All. For example, Scan2 BlackOnly with FaxSend2 Off turns it off,
							' overriding the IsSend value copied earlier.
							dest.PublicUserSetting.ColorSend.IsSend = False
						Else
							dest.PublicUserSetting.ColorSend.IsSend = True
						End If
					End With
				End With
			End With
		End With

		Return dest

	End Function

	'"Ver2.4.0"  Issue No.102  2012/05/09  Active Directory用の追加　---ADD START---
	Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

		' Copies Index, Entry and the domain name into a new V322 entry and leaves the source
		' object unchanged.
		Dim result As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
		With result
			.Index = source.Index
			.Entry = source.Entry
			.ActiveDirectoryDomain = source.ActiveDirectoryDomain
		End With

		Return result
	End Function
	'"Ver2.4.0"  Issue No.102  2012/05/09  Active Directory用の追加　---ADD END---

End Class
End Namespace
