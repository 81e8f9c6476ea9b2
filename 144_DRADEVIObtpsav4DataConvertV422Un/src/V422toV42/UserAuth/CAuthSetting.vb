' Converts V422 user-authentication settings into the V42 form. ConvertItem walks the common mode,
' the auth mode with its server setting and function limits, the track mode and the public-user
' setting, assigning each field to the same-named destination field. It calls ConvertList once per
' Active Directory domain entry. Only the server type is changed on the way: NdsOverTcpIp becomes
' Nds. The destination is taken ByRef, created when it is Nothing, filled in place and returned.
Imports DataObjectV422D = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataObjectV42D = DRADEVIO.bt.psa.v4.DataObjectV42


Namespace V422toV42.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Precondition: source and every nested object it reads, including the domain-info list,
		''' must not be Nothing. The V42 setting must already hold non-Nothing nested objects such
		''' as CommonMode, AuthMode and PublicUserSetting, since the With blocks dereference them
		''' without checks. Fields not listed here keep whatever dest already held.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV422D.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42D.Device.UserAuth.CAuthSetting) As DataObjectV42D.Device.UserAuth.CAuthSetting
			Dim idx As Integer = 0
			If dest Is Nothing Then
				dest = New DataObjectV42D.Device.UserAuth.CAuthSetting
			End If
			With dest
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				With .AuthMode
					.AuthType = source.AuthMode.AuthType
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin
					With .ServerSetting
						' Any other value, including Nothing, is passed through unchanged. In VB a
						' Nothing string compares as an empty string, so it never matches here.
						If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
							.ServerType = "Nds"
						Else
							.ServerType = source.AuthMode.ServerSetting.ServerType
						End If
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The list is replaced with a new one before filling, so domain entries
						' already in dest are dropped rather than merged. The loop keeps source
						' order and runs zero times on an empty source list.
						.ActiveDirectoryDomainInfoList = New DataObjectV42D.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add( _
								ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)) _
							)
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
						End With

					End With
				End With
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With
				' Public-user fields, including Password, are assigned as they stand with no
				' conversion. The nested TotalPrint, BwPrint, ColorPrint and ColorSend groups are
				' copied field by field in the same way.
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
					' This is the public user's own FunctionLimit, separate from the one under
					' ServerSetting above; both carry the same twelve flags.
					With .FunctionLimit
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
						.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
						.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
						.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
					End With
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
				End With
			End With
			Return dest
		End Function
		''' <summary>
		''' Converts one domain entry, not a list, into a new V42 entry, copying Index, Entry and
		''' ActiveDirectoryDomain unchanged. The source must not be Nothing.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV422D.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42D.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim desInfo As New DataObjectV42D.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With desInfo
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return desInfo
		End Function
	End Class
End Namespace
