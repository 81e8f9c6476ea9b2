' Converts a V65 authentication setting into the V74 model. Most fields are copied directly. Three
' are reworked: a "DeviceAndServer" auth type is replaced by the default auth type, five server
' function-limit flags are rederived from their string "…2" fields, and a "UserSelect" track type
' is resolved by the IsNeedTrack argument. ConvertList converts a single Active Directory domain
' entry and is called once per item while the domain list is rebuilt.
Imports DataConvertV65 = DRADEVIO.bt.psa.v4.DataConvertV74
Imports DataV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataV73 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V65toV74.UserAuth

	''' <summary>
	''' 認証設定クラス
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' CAuthSettingを変換する
		''' </summary>
		''' <param name="source">元データ</param>
		''' <param name="dest">変換後データ</param>
		''' <param name="IsNeedTrack">Trackが必要かどうか</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertItem(source As DataV65.Device.UserAuth.CAuthSetting, ByRef dest As DataV73.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataV73.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0

			' Because dest is ByRef, a destination created here is also returned through the
			' caller's variable. The sub-objects it contains (CommonMode, AuthMode and others) are
			' not created here and must already exist.
			If (dest Is Nothing) Then
				dest = New DataV73.Device.UserAuth.CAuthSetting()
			End If

			With dest

				' CommonMode
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				' AuthMode
				With .AuthMode
					'firmによってシリーズ上の認証種別の値が異なるため、firmに依存しない値を設定
					If (source.AuthMode.AuthType = "DeviceAndServer") Then
						' Example: a source with AuthType "DeviceAndServer" and DefaultAuthType X
						' ends up with AuthType X, while any other AuthType is copied unchanged.
						.AuthType = source.AuthMode.DefaultAuthType
					Else
						.AuthType = source.AuthMode.AuthType
					End If

					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin

					' AuthMode.ServerSetting
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType

						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' A new domain list always replaces the destination's list, so entries
						' from an earlier conversion into the same dest are discarded rather than
						' appended to.
						.ActiveDirectoryDomainInfoList = New DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
							' ConvertList makes a new object for each source entry, keeping the
							' source order.
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
						Next


						' AuthMode.ServerSetting.FunctionLimit
						With .FunctionLimit
							' These boolean copies come first. Print, Scan, PrintSend, Copy and
							' FaxSend are then overwritten by the string-based block below, so
							' only the other flags keep the values copied here.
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


							' Inside this block the With target is the source, so destination
							' fields are written with their full path. Any value other than
							' exactly "Off", including an empty or missing string, yields True.
							' For example, EnableScan2 = "On" sets IsEnableScan True even when the
							' source IsEnableScan was False.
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

				' TrackMode
				With .TrackMode
					' The type is copied first. Only the value "UserSelect" is then rewritten:
					' IsNeedTrack True gives "OnWithUserAuthentication" and False gives "None".
					' Every other track type passes through unchanged.
					.TrackType = source.TrackMode.TrackType

					If (.TrackType = "UserSelect") Then
						If (IsNeedTrack) Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				' PublicUserSetting
				With .PublicUserSetting
					' Public user settings are copied as stored, password included, with no
					' remapping of user or track types.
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

					' PublicUserSetting.TotalPrint
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With

					' PublicUserSetting.BwPrint
					With .BwPrint
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					' PublicUserSetting.ColorPrint
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					' PublicUserSetting.ColorSend
					.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

					' PublicUserSetting.FunctionLimit
					With .FunctionLimit
						' Unlike the server function limit, the public user Enable fields are
						' copied directly, with no "Off" string mapping.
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
		''' CActiveDirectoryDomainInfoを変換する
		''' </summary>
		''' <param name="source">元データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertList(source As DataV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Despite its name, this converts one domain entry into a new object; the caller loops
			' over the list.
			Dim dest As DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			dest = New DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

	End Class
End Namespace
