' Converts V41 user-authentication settings into V64 ones. ConvertItem fills a V64 setting the
' caller supplies, or a new one if Nothing is given, block by block: common mode, authentication
' mode with its server setting and function limits, track mode, and the public user. ConvertList
' turns one Active Directory domain entry into its V64 form, and ConvertItem calls it once per
' entry. Besides direct copies, ConvertItem derives the V64 string permission fields ("All",
' "BlackOnly", "Off") from the V41 boolean function limits and colour flags.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V41toV64
Imports V64Device = DRADEVIO.bt.psa.v4.DataObjectV64.Device

Namespace V41toV64.UserAuth
Public Class CAuthSetting

	''' <summary>
	''' dest is ByRef: a Nothing argument is replaced with a new object, which is also returned, and
	''' an existing object is overwritten field by field.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, _
	 ByRef dest As V64Device.UserAuth.CAuthSetting) As V64Device.UserAuth.CAuthSetting
		Dim i As Integer = 0

		If dest Is Nothing Then
			dest = New V64Device.UserAuth.CAuthSetting()
		End If

		With dest
			'CommonMode Data
			With .CommonMode
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
				.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
			End With

			'Authentication
			With .AuthMode

				.AuthType = source.AuthMode.AuthType
				.IsListOn = source.AuthMode.IsListOn
				.AssignedAuthUser = source.AuthMode.AssignedAuthUser
				.IsPublicUser = source.AuthMode.IsPublicUser
				.IsBoxAdmin = source.AuthMode.IsBoxAdmin

				'Server Setting
				With .ServerSetting

					.ServerType = source.AuthMode.ServerSetting.ServerType

					.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
					.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
					.NdsTree = source.AuthMode.ServerSetting.NdsTree
					.NdsContext = source.AuthMode.ServerSetting.NdsContext
					.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
					.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
					' The domain list is replaced with a new one and refilled in source index
					' order, so entries already in dest are dropped; an empty source leaves it
					' empty.
					.ActiveDirectoryDomainInfoList = New V64Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

					For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
					Next i

					'Function Limit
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


						'Add by ver 2.0
						If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = "Off"
						End If

						If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "Off"
						End If

						If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = "Off"
						End If

						If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "Off"
						End If

						If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = "Off"
						End If

					End With

				End With

			End With

			'Track
			With .TrackMode
				.TrackType = source.TrackMode.TrackType
			End With

			'Public User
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
				'Function Limit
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


					'Ver 2.0
					If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then

						If source.PublicUserSetting.ColorPrint.IsPrint Then
							.EnablePrint2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					' Print-send follows the same rule as print and reads the print colour flags
					' rather than any send flag.
					If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then

						If source.PublicUserSetting.ColorPrint.IsPrint Then
							.EnablePrintSend2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
							.EnablePrintSend2 = "BlackOnly"
						End If

					Else

						.EnablePrintSend2 = "Off"

					End If

					'Ver 2.0
					If source.PublicUserSetting.FunctionLimit.IsEnableScan Then

						If source.PublicUserSetting.ColorSend.IsSend Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If

					Else

						.EnableScan2 = "Off"

					End If

					'Ver 2.0
					If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then

						If source.PublicUserSetting.ColorPrint.IsPrint Then
							.EnableCopy2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
							.EnableCopy2 = "BlackOnly"
						End If
					Else

						.EnableCopy2 = "Off"

					End If

					'Ver 2.0
					If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then

						If source.PublicUserSetting.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If

					Else

						.EnableFaxSend2 = "Off"

					End If

				End With

				'total print, bw print 0-9000 MFP Release V1.4: Function Limit SMARTACCS
				With .TotalPrint
					' Page limits and their on flags are copied without range checks, so V41
					' values reach V64 unchanged.
					.Limit = source.PublicUserSetting.TotalPrint.Limit
					.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
					.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
					.Limit = source.PublicUserSetting.BwPrint.Limit
				End With

				'color print 0-9000 MFP Release V1.4: Function Limit SMARTACCS
				With .ColorPrint
					.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
					.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
					.Limit = source.PublicUserSetting.ColorPrint.Limit
				End With

				'Ver 2.0
				With .ColorSend
					.IsSend = source.PublicUserSetting.ColorSend.IsSend
				End With

			End With

		End With

		Return dest

	End Function

	''' <summary>
	''' Creates one new V64 domain entry per call, copying its index, entry and domain name;
	''' ConvertItem adds the results to the target list in order.
	''' </summary>
	Public Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V64Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


		Dim dest As New V64Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

		With dest
			.Index = source.Index
			.Entry = source.Entry
			.ActiveDirectoryDomain = source.ActiveDirectoryDomain
		End With

		Return dest

	End Function

End Class
End Namespace
