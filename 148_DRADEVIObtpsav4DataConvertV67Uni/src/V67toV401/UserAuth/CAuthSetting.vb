' Converts a V67 authentication-settings object into a V401 one and returns the filled V401
' object. ConvertItem walks the common mode, the authentication mode with its server settings, the
' track mode and the public-user settings, and calls ConvertList once per Active Directory domain
' entry. Several V67 string settings ("Off", "All", "BlackOnly") are folded into V401 Booleans.
' Those Booleans are first copied from the source and then overwritten, so the values derived from
' the strings always win. The caller's IsNeedTrack argument decides how a "UserSelect" track type
' is resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V67toV401.UserAuth
	''' <summary>
	''' Converts V67 authentication settings to V401. Several V67 string settings have no direct
	''' V401 field, so they are folded into V401 Boolean flags.
	''' </summary>
	Public Class CAuthSetting
		''' <summary>認証設定(CAutnSetting)　　V67-V401変換</summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		''' <param name="IsNeedTrack">true:Trackの設定を反映する、false:Trackの設定を反映しない</param>
		''' <returns>変換先データ</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As V67.Device.UserAuth.CAuthSetting, _
													 ByRef dest As V401.Device.UserAuth.CAuthSetting, _
													 ByVal IsNeedTrack As Boolean) As V401.Device.UserAuth.CAuthSetting

			Dim idx As Integer = 0
			' dest is ByRef, so when the caller passes Nothing, the caller's variable also
			' receives the new object. An existing object is filled in place and keeps any members
			' this method does not touch.
			If dest Is Nothing Then dest = New V401.Device.UserAuth.CAuthSetting

			With dest
				'CommonMode
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				'AuthMode
				With .AuthMode
					'AuthTypeの設定
					'DeviceAndServerの場合はDefaultAuthTypeを指定
					'DeviceAndExtServerの場合はDeviceを指定する
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						' The combined device-and-server type is not carried over; whatever string
						' DefaultAuthType holds becomes the V401 AuthType unchanged.
						.AuthType = source.AuthMode.DefaultAuthType
					ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
						.AuthType = "Device"
					Else
						' Every other type string, including Nothing, is copied as is.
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
						'ドメインリスト
						.ActiveDirectoryDomainInfoList = New V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						' The list is replaced with a new empty one just above, so any domain
						' entries already in dest are dropped. Each source entry becomes a fresh
						' V401 entry in the same order, and an empty source list leaves the V401
						' list empty.
						For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
						Next
						' These eight Booleans are copied first. Five of them (print, print-send,
						' copy, scan, fax-send) are overwritten just below from the V67 string
						' settings, so only box, scan-to-USB and manual address input keep the
						' copied value.
						.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
						.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
						.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
						.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
						.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
						.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
						.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
						.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

						With source.AuthMode.ServerSetting.FunctionLimit
							' Only the exact string "Off" disables a function. Any other value,
							' such as "All", "BlackOnly" or Nothing (which VB compares as an empty
							' string), enables it. For example, EnablePrint2 = "BlackOnly" gives
							' IsEnablePrint = True.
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

				'TrackMode
				With .TrackMode
					' TrackType is copied first and then inspected on dest, so only the
					' "UserSelect" value is rewritten. For example, IsNeedTrack False turns
					' "UserSelect" into "None", while any other type passes through unchanged.
					.TrackType = source.TrackMode.TrackType
					' V2引継ぎ時TrackTypeがUserSelectの場合デフォルト値に変換
					If .TrackType = "UserSelect" Then
						' Track有の場合
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				'PublicUserSetting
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

					'TotalPrint
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With

					'BwPrint
					With .BwPrint
						' The IsPrint values copied here for black-and-white and color printing
						' are replaced further down by values derived from the print, print-send
						' and copy strings.
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					'ColorPrint
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'ColorSend
					With .ColorSend
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With

					'FunctionLimit
					With .FunctionLimit
						' As in the server settings, the five string-backed flags set next replace
						' these copied values.
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

						With source.PublicUserSetting.FunctionLimit
							' Same rule as the server block: only "Off" disables.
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

							'V401の「おまかせ」が画面ではAllとして出てくるので、true設定する。
							If .EnablePrint2 = "All" OrElse _
							   .EnablePrintSend2 = "All" OrElse _
							   .EnableCopy2 = "All" Then
								' "All" in any of the three strings wins over "BlackOnly" in
								' another; for example, EnablePrint2 = "BlackOnly" with
								' EnableCopy2 = "All" allows both color and black-and-white.
								' "BlackOnly" in at least one string, with no "All", allows
								' black-and-white only. In every other case both are turned off.
								dest.PublicUserSetting.ColorPrint.IsPrint = True
								dest.PublicUserSetting.BwPrint.IsPrint = True
							ElseIf .EnablePrint2 = "BlackOnly" OrElse _
								   .EnablePrintSend2 = "BlackOnly" OrElse _
								   .EnableCopy2 = "BlackOnly" Then
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = True
							Else
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = False
							End If

							'Plugin 3.0.1 対応 ColorSend TRUE enables Scan Send, Fax  and ThumbnailDisplay functions
							If .EnableScan2 = "Off" AndAlso _
								.EnableFaxSend2 = "Off" Then
								' Color sending stays on unless both scan and fax-send are exactly
								' "Off". For example, EnableScan2 = "Off" with EnableFaxSend2 =
								' "BlackOnly" still sets IsSend True.
								dest.PublicUserSetting.ColorSend.IsSend = False
							Else
								dest.PublicUserSetting.ColorSend.IsSend = True
							End If

						End With
					End With

				End With

			End With

			' The returned object is the same one held in the caller's ByRef variable, so callers
			' may use either.
			Return dest

		End Function

		''' <summary>ドメインリスト　　V67-V401変換</summary>
		''' <param name="source">変換元データ</param>
		''' <returns>変換先データ</returns>
		''' <remarks>CActiveDirectoryDomainInfo型の変換</remarks>
		Public Overloads Shared Function ConvertList(ByVal source As V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' A new V401 entry is created on every call. The source entry must not be Nothing, as
			' its fields are read directly.
			Dim dest As New V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function

	End Class
End Namespace
