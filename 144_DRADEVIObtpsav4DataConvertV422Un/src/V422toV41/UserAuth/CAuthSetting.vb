' Converts the V422 user authentication setting into the V41 form. ConvertItem walks the nested
' blocks in turn: common mode, authentication mode with its server settings and function limits,
' tracking mode, and public user settings. It copies same-named fields into the destination and
' adjusts two string values that the V41 side receives differently. ConvertList converts each
' Active Directory domain entry met along the way. As in the other converters, the destination is
' created only when it is Nothing, and the same object is returned.
Namespace V422toV41.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' OBJ422をコピー元のTYPEを変換し、コピー先へ格納
		''' </summary>
		''' <param name="source">コピー元のデータ(OBJ422)</param>
		''' <param name="dest">コピー先のデータ(OBJ41)</param>
		''' <returns>コピー先データ(OBJ41)</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CAuthSetting
			Dim Tmp As DataObjectV41.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0

			' dest is ByRef, so a new instance created here also replaces the caller's variable.
			If dest Is Nothing Then
				dest = New DataObjectV41.Device.UserAuth.CAuthSetting()
			End If

			' The nested With blocks write into sub-objects that already belong to dest, so
			' CommonMode, AuthMode, ServerSetting, both FunctionLimit blocks, TrackMode,
			' PublicUserSetting and its print blocks must already exist; source's matching
			' sub-objects must be non-null too.
			With dest
				'	CommonMode
				With .CommonMode

					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

				End With

				'	AuthMode
				With .AuthMode

					.AuthType = source.AuthMode.AuthType
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin

					'	ServerSetting
					With .ServerSetting

						' A V422 server type of exactly "NdsOverTcpIp" is stored as "Nds"; any
						' other value passes through unchanged.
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

						'ActiveDirectoryDomainInfoList Add
						.ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next

						'	FunctionLimit
						With .FunctionLimit

							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							' A manual address input of "FaxOnly" becomes "Off" on the V41 side,
							' and every other value is copied as it stands. The public-user block
							' below applies the same rule, so the two must be kept in step.
							If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
								.EnableAddressManualInput = "Off"
							Else
								.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
							End If
							.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
						End With

					End With
				End With

				'	TrackMode
				With .TrackMode

					.TrackType = source.TrackMode.TrackType
				End With

				'	PublicUserSetting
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
					'	FunctionLimit
					With .FunctionLimit

						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						If source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
							.EnableAddressManualInput = "Off"
						Else
							.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
						End If
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
						.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
						.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
						.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
					End With

					'	TotalPrint
					With .TotalPrint

						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With

					'	BwPrint
					With .BwPrint

						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					'	ColorPrint
					With .ColorPrint

						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'	ColorSend
					With .ColorSend

						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With
				End With
			End With

			Tmp = dest
			Return Tmp

		End Function

		''' <summary>
		''' ActiveDirectoryDomainInfo オブジェクトリストのコピー
		''' </summary>
		''' <param name="source">ActiveDirectoryDomainInfo(OBJ422)オブジェクト</param>
		''' <returns>ActiveDirectoryDomainInfo(OBJ41)オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim Tmp As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Each call builds a new V41 entry from Index, Entry and the domain name; source is
			' read without a check and must be non-null.
			Dim dest As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
					New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Tmp = dest
			Return Tmp
		End Function

	End Class
End Namespace
