' Converts a device's user-authentication settings from the V63 objects into the V74 ones.
' ConvertItem fills the common mode, the authentication mode with its server settings, the track
' mode and the public-user setting of the target, mostly by direct copy, and calls ConvertList
' once for each Active Directory domain entry. Three kinds of value are translated rather than
' copied: a "DeviceAndServer" authentication type, the string-based server function limits, and a
' "UserSelect" track type, whose result depends on the IsNeedTrack flag the caller passes.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V63toV74.UserAuth
Public Class CAuthSetting

	Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CAuthSetting, _
									   ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting _
									   , ByVal IsNeedTrack As Boolean _
									  ) As DataObjectV74.Device.UserAuth.CAuthSetting
		'変数定義
		Dim Index As Integer = 0

		' dest is ByRef, so a setting created here is also seen by a caller that passed a variable
		' holding Nothing.
		If (dest Is Nothing) Then
			dest = New DataObjectV74.Device.UserAuth.CAuthSetting
		End If

		With dest
			' CommonMode is filled in place rather than replaced, as are the other sections below.
			With .CommonMode

				''++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				'機器管理に関わる「認証モード」の設定パラメータオブジェクトです。
				''++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
				.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

			End With
			With .AuthMode
				' The combined "DeviceAndServer" type is not carried over; the source's
				' DefaultAuthType is used instead, and every other type is copied as it is.
				If source.AuthMode.AuthType = "DeviceAndServer" Then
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
					' A new list is always made, so the result holds only the converted source
					' entries; an empty source list leaves it empty.
					.ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
					For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
					Next
					With .FunctionLimit
						' Five of these booleans (print, scan, print-send, copy, fax send) are
						' overwritten below from the source's string fields, so their copied
						' values never reach the result.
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

						' This With points at the source, so writes must name dest in full. A
						' field equal to "Off" gives False, and any other value, including Nothing
						' or an empty string, gives True.
						With source.AuthMode.ServerSetting.FunctionLimit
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

				''++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				'機器管理に関わる「Track設定」の設定パラメータオブジェクトです。
				''++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				.TrackType = source.TrackMode.TrackType
				' Only "UserSelect" is resolved: with IsNeedTrack True it becomes
				' "OnWithUserAuthentication", otherwise "None". For example, source "UserSelect"
				' with IsNeedTrack False yields "None". Other track types pass through unchanged.
				If .TrackType = "UserSelect" Then
					If IsNeedTrack Then
						.TrackType = "OnWithUserAuthentication"
					Else
						.TrackType = "None"
					End If
				End If
			End With

			' Public-user values, including the password, are copied without change, and the limit
			' and function objects are written into the ones dest already holds.
			With .PublicUserSetting
				'''++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				'機器管理に関わる「BoxAdmin/EnhancedWSDユーザー」の設定パラメータオブジェクトです。
				'''++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				'Authコード
				.AuthNo = source.PublicUserSetting.AuthNo

				'種別
				.UserType = source.PublicUserSetting.UserType

				'ID(usrnumber)
				.Address = source.PublicUserSetting.Address

				'名称
				.UserName = source.PublicUserSetting.UserName

				'パスワード上書き
				.OverWritePassword = source.PublicUserSetting.OverWritePassword

				'パスワード
				.Password = source.PublicUserSetting.Password

				'Track識別対象
				.TargetTrackType = source.PublicUserSetting.TargetTrackType
				'TrackID
				.TrackID = source.PublicUserSetting.TrackID
				'Track名
				.TrackName = source.PublicUserSetting.TrackName

				'アイコン
				.IconID = source.PublicUserSetting.IconID

				' Each print counter keeps its limit value and on/off flag exactly as in the
				' source.
				With .TotalPrint
					'印刷合計
					.Limit = source.PublicUserSetting.TotalPrint.Limit
					.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
				End With

				'BW印刷
				With .BwPrint()
					.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
					.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
					'印刷枚数上限値
					.Limit = source.PublicUserSetting.BwPrint.Limit
				End With


				'カラー印刷
				With .ColorPrint()
					.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
					.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
					'印刷枚数上限値
					.Limit = source.PublicUserSetting.ColorPrint.Limit
				End With

				'カラー送信
				.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
				'使用可能機能
				With .FunctionLimit
					' Unlike the server-setting limits, these Enable values are copied as they
					' are, with no "Off" translation.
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
	''' Builds a new V74 domain entry from the index, entry and domain name of one V63 entry;
	''' despite its name, it converts a single item, not a list.
	''' </summary>
	Public Shared Function ConvertList(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

		Return New CActiveDirectoryDomainInfo With {.Index = source.Index, _
													.Entry = source.Entry, _
													.ActiveDirectoryDomain = source.ActiveDirectoryDomain _
												   }

	End Function
End Class
End Namespace
