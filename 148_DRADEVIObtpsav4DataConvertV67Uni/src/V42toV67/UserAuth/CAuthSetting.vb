' Converts V42 user-authentication settings into the V67 model. ConvertItem copies the common,
' authentication, server, tracking and public-user settings into a V67 object supplied by the
' caller or newly created. It calls ConvertList once for each Active Directory domain entry. The
' V67 model also has string-valued function limits, such as EnablePrint2 and EnableCopy2, with no
' V42 field. ConvertItem derives these from the V42 boolean flags: server limits are only "All" or
' "Off", while public-user limits can also be "BlackOnly", depending on the colour and
' black-and-white permissions. Nested sub-objects on dest are written in place.
Namespace V42toV67.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' 指定されたオブジェクトを指定された型に変換します。
		''' </summary>
		''' <param name="source">変換元のデータオブジェクト。</param>
		''' <param name="dest">変換先のデータオブジェクト。</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, _
										 ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting) As DataObjectV67.Device.UserAuth.CAuthSetting
			Dim idx As Integer = 0

			' A Nothing dest is replaced by a new V67 setting, and the caller's variable is
			' updated through ByRef; DataDatatoV67 relies on this by passing Nothing.
			If dest Is Nothing Then
				dest = New DataObjectV67.Device.UserAuth.CAuthSetting
			End If
			'共通設定
			With dest.CommonMode
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
				.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
			End With

			With dest.AuthMode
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

					' The domain list is always replaced with a new one, so any entries already on
					' dest are discarded. The source list must be non-Nothing because its Count is
					' read. For example, three V42 domain entries become three converted entries
					' in the same order.
					.ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
					For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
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

						' At server level each boolean maps to "All" when True and to "Off"
						' otherwise. "BlackOnly" never appears here because no colour permission
						' is consulted. For example, IsEnableCopy True gives EnableCopy2 "All".
						If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = "Off"
						End If
						If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "Off"
						End If
						If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = "Off"
						End If
						If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "Off"
						End If
						If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = "Off"
						End If
					End With
				End With
			End With

			With dest.TrackMode
				.TrackType = source.TrackMode.TrackType
			End With
			' V40フラグ
			With dest.PublicUserSetting
				' Public-user fields, including the password, are copied unchanged.
				.AuthNo = source.PublicUserSetting.AuthNo
				.UserType = source.PublicUserSetting.UserType
				.Address = source.PublicUserSetting.Address	' V40
				.UserName = source.PublicUserSetting.UserName
				.OverWritePassword = source.PublicUserSetting.OverWritePassword
				.Password = source.PublicUserSetting.Password
				.TargetTrackType = source.PublicUserSetting.TargetTrackType
				.TrackID = source.PublicUserSetting.TrackID
				.TrackName = source.PublicUserSetting.TrackName
				.IconID = source.PublicUserSetting.IconID	' V40
				' V12フラグ
				With .TotalPrint
					' Print limits and their on/off switches are copied as plain values, with no
					' range checks.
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
					'FunctionLimit.Prints
					If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
						' When print is enabled, colour print permission gives "All" and
						' black-and-white-only permission gives "BlackOnly"; disabled gives "Off".
						' If print is enabled but both IsPrint flags are False, EnablePrint2 is
						' not assigned and keeps whatever value dest already held.
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnablePrint2 = "All"
						Else
							If source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrint2 = "BlackOnly"
							End If
						End If
					Else
						.EnablePrint2 = "Off"
					End If
					'FunctionLimit.PrintSend
					If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
						' PrintSend uses the same rule as Print and is decided by the print
						' permissions, not by ColorSend. So enabled with only BwPrint.IsPrint True
						' gives "BlackOnly".
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnablePrintSend2 = "All"
						Else
							If source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If
					'FunctionLimit.Scan
					If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
						' Scan is decided by ColorSend.IsSend, and unlike print it is always
						' assigned when enabled: IsEnableScan True with IsSend False gives
						' "BlackOnly".
						If source.PublicUserSetting.ColorSend.IsSend = True Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If
					'FunctionLimit.Copy
					If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
						' Copy follows the print rule, using ColorPrint and BwPrint, so it is also
						' left unassigned when enabled with neither print permission.
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnableCopy2 = "All"
						Else
							If source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnableCopy2 = "BlackOnly"
							End If
						End If
					Else
						.EnableCopy2 = "Off"
					End If
					'FunctionLimit.FaxSend
					If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
						' FaxSend follows the scan rule and is decided by ColorSend.IsSend.
						If source.PublicUserSetting.ColorSend.IsSend = True Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If
				End With
			End With

			' The returned object is the same instance the caller's ByRef dest now refers to.
			Return dest
		End Function

		''' <summary>
		''' 指定されたオブジェクトを指定された型に変換します。
		''' </summary>
		''' <param name="source">変換元の引数がコレクションであるオブジェクト。</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim dest As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' A new V67 object is allocated for each domain entry, so the result shares no
			' instance with the source.
			dest = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				' Index is copied unchanged, so entries in the converted list keep their V42 Index
				' values rather than being renumbered.
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

	End Class
End Namespace
