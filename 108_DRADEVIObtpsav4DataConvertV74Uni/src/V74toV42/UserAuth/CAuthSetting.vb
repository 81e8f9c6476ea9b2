' Converts V74 user authentication settings to the V42 model. ConvertItem copies the common,
' authentication, tracking and public user sections, and folds V74 options that V42 lacks into V42
' values. Combined device-and-server auth types collapse to a single type, and a user-selectable
' track type is resolved from the caller's flag. The V74 string function limits overwrite the
' boolean permissions and set the color and black-and-white print flags and the color send flag.
' ConvertList copies one Active Directory domain entry and is applied to each entry of the domain
' list.
Namespace V74toV42.UserAuth
	Public Class CAuthSetting
		Public Shared Function ConvertItem( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting _
			, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting _
			, ByVal IsNeedTrack As Boolean _
		) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0

			' A Nothing dest is replaced by a new object that the ByRef parameter also hands back.
			' Nested sections such as CommonMode are written into, so they must already exist on
			' dest.
			If (IsNothing(dest)) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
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
					' With "DeviceAndServer", the source's DefaultAuthType is used instead.
					' "DeviceAndExtServer" always becomes "Device", and any other value is copied
					' unchanged.
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						.AuthType = source.AuthMode.DefaultAuthType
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

						' ActiveDirectoryDomainInfoList
						.ActiveDirectoryDomainInfoList = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
						' The domain list is rebuilt from scratch and filled in source order, one
						' new V42 entry per V74 entry through ConvertList. The source list must be
						' non-Nothing even when empty.
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next i
						' The print, print-send, copy, scan and fax send booleans copied here are
						' overwritten just below from the V74 string settings. Only box, scan to
						' USB, manual address input, auth device, mobile print, USB read and web
						' browser keep the copied values.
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
						With source.AuthMode.ServerSetting.FunctionLimit
							' Print
							If .EnablePrint2 = "Off" Then
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
							Else
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
							End If

							' PrintSend
							If .EnablePrintSend2 = "Off" Then
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
							Else
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
							End If

							' Copy
							If .EnableCopy2 = "Off" Then
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
							Else
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
							End If

							' Scan
							If .EnableScan2 = "Off" Then
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
							Else
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
							End If

							' ScanToFax
							If .EnableFaxSend2 = "Off" Then
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
							Else
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
							End If
						End With
					End With

				End With

				' TrackMode
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
					' The check reads the value just copied; any other TrackType is left as it is.
					' Example: "UserSelect" with IsNeedTrack True becomes
					' "OnWithUserAuthentication", and with False becomes "None".
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With


				' PublicUserSetting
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

					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With
					' The IsPrint values copied here and ColorSend.IsSend below are later
					' overwritten from the string function limits. Only the limits and IsLimitOn
					' flags keep their copied values.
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
					End With
					' The same rule applies as for the server function limits: exact "Off"
					' disables, anything else enables.
					With source.PublicUserSetting.FunctionLimit
						' Print
						If .EnablePrint2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
						End If

						' PrintSend
						If .EnablePrintSend2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
						End If

						' Copy
						If .EnableCopy2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
						End If

						' Scan
						If .EnableScan2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
						End If

						' ScanToFax
						If .EnableFaxSend2 = "Off" Then
							dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
						Else
							dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
						End If

						' Print permission follows the most permissive of the three print-related
						' settings, checking "All" before "BlackOnly". Example: EnablePrint2
						' "BlackOnly", EnablePrintSend2 "Off" and EnableCopy2 "All" make color and
						' black-and-white both True. With EnableCopy2 "Off" instead, only
						' black-and-white is True. Three non-matching values make both False.
						If _
							.EnablePrint2 = "All" _
								OrElse _
							.EnablePrintSend2 = "All" _
								OrElse _
							.EnableCopy2 = "All" _
							Then
							dest.PublicUserSetting.ColorPrint.IsPrint = True
							dest.PublicUserSetting.BwPrint.IsPrint = True
						ElseIf _
							.EnablePrint2 = "BlackOnly" _
								OrElse _
							.EnablePrintSend2 = "BlackOnly" _
								OrElse _
							.EnableCopy2 = "BlackOnly" _
							Then
							dest.PublicUserSetting.ColorPrint.IsPrint = False
							dest.PublicUserSetting.BwPrint.IsPrint = True
						Else
							dest.PublicUserSetting.ColorPrint.IsPrint = False
							dest.PublicUserSetting.BwPrint.IsPrint = False
						End If

						' Color send is turned off only when both scan and fax send are exactly
						' "Off"; one enabled sending function is enough to allow it.
						If _
							.EnableScan2 = "Off" _
								AndAlso _
							.EnableFaxSend2 = "Off" _
							Then
							dest.PublicUserSetting.ColorSend.IsSend = False
						Else
							dest.PublicUserSetting.ColorSend.IsSend = True
						End If
					End With
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' Copies index, entry and domain name of a single domain into a new V42 object; the source
		''' must be non-Nothing.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function

	End Class
End Namespace
