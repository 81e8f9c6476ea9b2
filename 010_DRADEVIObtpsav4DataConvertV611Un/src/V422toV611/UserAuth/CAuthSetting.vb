' Converts authentication settings from the V422 model to the V611 model. ConvertItem walks the
' setting tree in one pass: common mode, authentication mode with its server settings and domain
' list, track mode, then the public user setting. Along the way it copies values and derives the
' text fields ending in 2 from the boolean function limits. ConvertList converts a single Active
' Directory domain entry and is called once per entry of the domain list. The source tree is read
' without Nothing checks and the destination's nested objects are written in place, so both must
' be fully built.
Namespace V422toV611.UserAuth
	Public Class CAuthSetting

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting
			' Loop counter for the Active Directory domain list below.
			Dim i As Integer = 0

			' Because dest is ByRef, a new setting created here also replaces the caller's
			' Nothing. CConvertDevice passes Nothing, so it always gets a fresh one.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting()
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

						' The domain list is replaced, not merged, and then filled by converting
						' each source entry in order. An empty source list leaves it empty.
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

						'Add ver4.0 Start
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next

						'End

						With .FunctionLimit
							' Function limits are copied flag by flag before the text fields below
							' are derived from them.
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

							' Server-side limits map to only two text values, with no color check:
							' a true flag gives "All" and a false one gives "Off". For example,
							' IsEnableCopy True gives EnableCopy2 "All".
							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
								.EnableCopy2 = "All"
							Else
								.EnableCopy2 = "Off"
							End If

							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "Off"
							End If

							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
								.EnablePrintSend2 = "All"
							Else
								.EnablePrintSend2 = "Off"
							End If

							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "Off"
							End If

							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
								.EnablePrint2 = "All"
							Else
								.EnablePrint2 = "Off"
							End If

						End With

					End With
				End With

				With .TrackMode
					' Only the track type is carried over from the track mode.
					.TrackType = source.TrackMode.TrackType
				End With

				'LocalAccounts
				With .PublicUserSetting
					' Public user fields, including the password, are copied unchanged, followed
					' by the nested limit and function blocks.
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

						'Print
						If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
							' When printing is enabled, color permission gives "All", and
							' otherwise black-and-white permission gives "BlackOnly". For example,
							' ColorPrint.IsPrint False with BwPrint.IsPrint True gives
							' "BlackOnly". If neither flag is set, EnablePrint2 is not assigned
							' and keeps its previous value in dest.
							If (source.PublicUserSetting.ColorPrint.IsPrint) Then
								.EnablePrint2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							' A disabled function gives "Off" regardless of the color flags, and
							' the same holds for each block below.
							.EnablePrint2 = "Off"
						End If
						'PrintSend
						If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
							' Print send is decided from the print color flags, not from
							' ColorSend. Like print, it stays unassigned when neither print flag
							' is set.
							If (source.PublicUserSetting.ColorPrint.IsPrint) Then
								.EnablePrintSend2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If
						'ScanToMyFolder
						If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
							' Scan uses ColorSend and has an Else, so an enabled scan always gets
							' a value: "All" with color send, "BlackOnly" without.
							If (source.PublicUserSetting.ColorSend.IsSend) Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If
						'Copy
						If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
							' Copy follows the same rule as print, including leaving EnableCopy2
							' unassigned when neither print flag is set.
							If (source.PublicUserSetting.ColorPrint.IsPrint) Then
								.EnableCopy2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
						'FaxSend
						If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
							' Fax send follows the scan rule, driven by ColorSend.
							If (source.PublicUserSetting.ColorSend.IsSend) Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "BlackOnly"
							End If
						Else
							.EnableFaxSend2 = "Off"
						End If

					End With

				End With

			End With

			' Returns the same object that dest now refers to.
			Return dest
		End Function

		'Add ver4.0 Start
		Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Despite its name, this converts one entry and returns a new object on each call.
			' Index and Entry are copied unchanged, so entry positions match the source.
			Dim addItem As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			addItem = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

			With addItem
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return addItem

		End Function
		'End

	End Class
End Namespace
