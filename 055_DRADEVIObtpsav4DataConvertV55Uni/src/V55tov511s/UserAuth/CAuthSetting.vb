' Converts V55 user authentication settings into their V511s form. ConvertItem copies the common
' mode, auth mode, server setting, track mode and public user setting. Along the way it translates
' auth types and track types, and it turns the string-valued "2" function limits into the booleans
' and colour flags the target uses. ConvertList converts a single Active Directory domain entry
' and is called once per list element. The destination is filled in place when supplied, or
' created when Nothing.
Imports kmds = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V55tov511s.UserAuth

	Public Class CAuthSetting

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
		 ByRef dest As kmds.Device.UserAuth.CAuthSetting, _
		 ByVal IsNeedTrack As Boolean _
		 ) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting

			' Loop index for copying the Active Directory domain list below.
			Dim ActiveDirectoryDomainInfoIndex As Integer = 0
			If dest Is Nothing = True Then
				dest = New kmds.Device.UserAuth.CAuthSetting()
			End If

			With dest
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With
				With .AuthMode
					' Auth type mapping works as follows. "DeviceAndServer" takes the source's
					' DefaultAuthType, "DeviceAndExtServer" becomes "Device", and any other value
					' is copied unchanged.
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						.AuthType = source.AuthMode.DefaultAuthType
					Else
						If source.AuthMode.AuthType = "DeviceAndExtServer" Then
							.AuthType = "Device"
						Else
							.AuthType = source.AuthMode.AuthType
						End If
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

						' A new list replaces any list on a reused destination, so old entries are
						' never kept. The source list must be non-null because its Count is read
						' directly.
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For ActiveDirectoryDomainInfoIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ActiveDirectoryDomainInfoIndex)))
						Next

						' The booleans are copied first. For print, print send, copy, scan and
						' fax, however, the "2" strings checked below overwrite them, so the
						' source booleans for those five functions have no effect on the result.
						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
							With source.AuthMode.ServerSetting.FunctionLimit
								' Only the exact value "Off" disables a function. Any other value,
								' such as "All", "BlackOnly" or Nothing, enables it.
								If .EnablePrint2 = "Off" Then
									' dest is named explicitly because the enclosing With now
									' refers to the source's function limits.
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
				' The track type is copied as it is unless it is "UserSelect". That value alone is
				' rewritten below according to IsNeedTrack.
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
					'2010-07-31
					'マスタのMFPオプションで"通行記録"オプションがOFFの時は、"通行記録"機能利用しないとする
					'設定ファイルの「FUNCTION_CONVERT_USE_USER_SELECT」がOnの時は、MFP選択の状態であり、
					'その場合は、「FUNCTION_CONVERT_USE_TRACK」がOffならTrackTypeにNoneをセットする。　
					'※OnWithUserAuthenticationをセットしない
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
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
					.IconID = source.PublicUserSetting.IconID
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With
					With .BwPrint
						' The IsPrint values copied here and ColorSend.IsSend below are
						' overwritten later from the "2" strings. For the public user, only the
						' limit fields of these groups come straight from the source.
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
						.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
						.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
						.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
						.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
						With source.PublicUserSetting.FunctionLimit
							' The same "Off"-only rule as the server function limits applies to
							' the public user's limits.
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
							' Colour and black-and-white printing both derive from print, print
							' send and copy, with "All" checked before "BlackOnly". For example,
							' EnablePrint2 = "BlackOnly" with EnableCopy2 = "All" gives colour
							' True and black-and-white True. If all three are "Off", both become
							' False. Scan and fax values never affect these two flags.
							If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
								dest.PublicUserSetting.ColorPrint.IsPrint = True
								dest.PublicUserSetting.BwPrint.IsPrint = True
							ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = True
							Else
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = False
							End If
							' Colour sending is on only when scan or fax send is "All";
							' any other values in both turn it off.
							If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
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

		''' <summary>
		''' Converts a single domain entry into a new object on each call, copying Index, Entry and
		''' the domain name verbatim. The caller adds each result to the list in source order.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
		 ) As kmds.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim dest As New kmds.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function

	End Class
End Namespace
