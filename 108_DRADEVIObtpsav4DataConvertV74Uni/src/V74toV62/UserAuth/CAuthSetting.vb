' Translates V74 user authentication settings into V62 ones. ConvertItem walks through the common
' mode, the authentication mode with its server settings, the tracking mode and the public user
' section. Most values are copied directly, but three are rewritten because the V62 model
' expresses them differently: the extended-server authentication type, the string-valued server
' function limits and the user-select tracking type. ConvertList turns one Active Directory domain
' entry into its V62 form and is called once per list entry. The caller's IsNeedTrack flag decides
' how user-select tracking is resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace V74toV62.UserAuth
	Public Class CAuthSetting
		'----------------------------------------------------------------------
		'	機能：Convert to CAuthSetting
		'	
		'	引数：CAuthSetting source
		'	戻値：dest　CAuthSetting
		'----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV62.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV62.Device.UserAuth.CAuthSetting
			Dim index As Integer = 0
			' dest is ByRef, so a Nothing argument is replaced by a new setting that the caller's
			' variable also receives.
			If (dest Is Nothing) Then
				dest = New DataObjectV62.Device.UserAuth.CAuthSetting
			End If

			With dest
				'CommonMode
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				'AuthMode
				With .AuthMode
					' Only DeviceAndExtServer is rewritten, to Device. DeviceAndServer and every
					' other value pass through unchanged, so this branch gives the same result as
					' the Else branch.
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						.AuthType = source.AuthMode.AuthType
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
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The domain list is replaced by a new one on each call, so entries
						' already in dest are dropped rather than merged. An empty source list
						' leaves it empty.
						.ActiveDirectoryDomainInfoList = New DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
						Next

						' For print, print send, copy, scan and fax send, these boolean copies are
						' only provisional. The block below overwrites those five from the V74
						' string fields, so that block must stay after these lines.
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
							'v4.0
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
							.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
							.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

							With source.AuthMode.ServerSetting.FunctionLimit
								' Only the exact string "Off" disables a function; any other
								' value, including Nothing, enables it. Example: IsEnablePrint
								' True with EnablePrint2 "Off" ends as False, and IsEnablePrint
								' False with EnablePrint2 "On" ends as True.
								If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
								End If
								If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
								End If
								If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
								End If
								If source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
								End If
								If source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
								End If
							End With

						End With

					End With
				End With

				'TrackMode
				With .TrackMode
					' The value is copied first and then tested on dest. UserSelect is therefore
					' resolved from IsNeedTrack, while every other track type passes through
					' unchanged. Example: UserSelect with IsNeedTrack True becomes
					' OnWithUserAuthentication, and with False it becomes None.
					.TrackType = source.TrackMode.TrackType
					If (.TrackType = "UserSelect") Then
						If (IsNeedTrack) Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				'PublicUserSetting
				With .PublicUserSetting
					' The public user is copied field by field, including the password and the
					' counters, into sub-objects that dest already holds. TotalPrint, BwPrint,
					' ColorPrint, ColorSend and FunctionLimit are assigned into rather than
					' replaced, so they must not be Nothing on either side.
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
					.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
					.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

					.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
					.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
					.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit

					.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
					.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
					.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit

					.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

					With .FunctionLimit
						' All values come from the public user's own function limit.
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
						'v4.0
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
		''' Builds a new V62 entry from the index, entry and domain name of one V74 domain record.
		''' The source must not be Nothing.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

			Dim returnItem As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo()

			returnItem.Index = source.Index
			returnItem.Entry = source.Entry
			returnItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain

			Return returnItem
		End Function

	End Class
End Namespace
