' Converts a V422 user authentication setting into its V322 form by copying it field by field.
' ConvertItem walks the common mode, then the authentication mode with its server settings and
' function limits, then the track mode and the public user setting. For the Active Directory
' domain list it calls ConvertList once per entry. Values are written into nested objects that
' dest already holds, and V422 fields not named here are not carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V422toV322.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Fills dest, creating it when the caller passes Nothing, and returns it; because dest is
		''' ByRef, the caller's variable also ends up pointing at the filled object. The nested
		''' objects it writes into, such as CommonMode, AuthMode, ServerSetting and
		''' PublicUserSetting, are not created here. They must already exist on dest, and every
		''' matching part of source must be non-null.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting,
											 ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting) As DataObjectV322.Device.UserAuth.CAuthSetting

			Dim i As Integer = 0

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
					.AuthType = source.AuthMode.AuthType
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
						' The domain list is replaced, not merged, so any entries dest already had
						' are dropped. For example, a source list of two domains gives a new list
						' of exactly two converted entries, in the same order.
						.ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
						Next

						' The same eight permission flags are copied here and again for the public
						' user's FunctionLimit below.
						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
						End With
					End With
				End With


				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				With .PublicUserSetting
					.AuthNo = source.PublicUserSetting.AuthNo
					' UserType and TargetTrackType below are the same text in both formats.
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					' The password is copied unchanged alongside OverWritePassword; nothing here
					' encodes or checks it.
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName
					With .FunctionLimit
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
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

			' Assigning to the function name sets the return value. Because this is the last
			' statement, it acts like Return dest.
			ConvertItem = dest
		End Function

		''' <summary>
		''' Despite its name, this converts a single domain entry, not a list. It copies Index,
		''' Entry and the domain name into a new V322 object, so the V422 entry is never shared with
		''' the result.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)  _
										As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim objActiveDirectoryDomaiInfo As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			With objActiveDirectoryDomaiInfo
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return objActiveDirectoryDomaiInfo

		End Function
	End Class
End Namespace
