' Converts the user authentication settings from V511s to V53. ConvertItem copies the common mode,
' the authentication mode with its server settings, the track mode and the public user settings
' into a destination the caller passes in, or a new one, and calls ConvertList once per Active
' Directory domain entry. It also derives the V53 string fields EnablePrint2, EnablePrintSend2,
' EnableCopy2, EnableScan2 and EnableFaxSend2 from source booleans. Server limits map only to
' "All" or "Off", while the public user's limits also check the colour print and colour send
' permissions to choose "BlackOnly".
Imports KM = DRADEVIO.bt.psa.v4

Namespace V511stoV53.UserAuth
Public Class CAuthSetting


#Region "Function"

    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
		Dim i As Integer = 0
		' As dest is ByRef, a new instance created here is also written back to the caller's
		' variable. Callers that pass Nothing, as the device conversion does, get a new object.
		If dest Is Nothing Then
			dest = New DataObjectV53.Device.UserAuth.CAuthSetting
		End If
		With dest
			' The nested blocks write into sub-objects that dest already holds, so CommonMode,
			' AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting are filled
			' in place. Only the domain list below is replaced.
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
					' The domain list is always replaced by a new one, so entries already on dest
					' are dropped. Each source entry is converted in order, so three source
					' domains give three entries carrying the same Index values.
					.ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
					For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
					Next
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

                        ' On the server side, each derived field depends only on its matching
                        ' boolean: True gives "All" and False gives "Off". Colour settings are not
                        ' checked here, so "BlackOnly" never occurs on this path.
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

			With .TrackMode
				.TrackType = source.TrackMode.TrackType
			End With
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
				' Quota limits are copied unchanged. Only the IsPrint and IsSend flags affect the
				' derived string fields below.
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
					.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice

                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    ' Print, print-send and copy follow one rule. Disabled gives "Off". Enabled
                    ' with colour print allowed gives "All". Enabled with only black-and-white
                    ' print allowed gives "BlackOnly". If the function is enabled but neither
                    ' print permission is set, the field is not assigned and keeps whatever dest
                    ' already held. Example: IsEnablePrint True, ColorPrint.IsPrint False and
                    ' BwPrint.IsPrint True give "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnablePrint2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					' Print-send takes its colour level from the print permissions, not from the
					' send permission.
					If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnablePrintSend2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If


					' Scan and fax send use the colour send permission instead. Enabled with
					' ColorSend.IsSend True gives "All", and enabled otherwise gives "BlackOnly".
					' Unlike the print-based fields, these are assigned on every path.
					If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
						If source.PublicUserSetting.ColorSend.IsSend = True Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If

					' Copy also takes its colour level from the print permissions.
					If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnableCopy2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If

					If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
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
		End With

		Return dest
	End Function
	''' <summary>
	''' Creates a new V53 domain entry on each call and copies the index, entry and domain name
	''' unchanged. The source object is only read.
	''' </summary>
	Public Shared Function ConvertList(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		Dim dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		With dest
			.Index = source.Index
			.Entry = source.Entry
			.ActiveDirectoryDomain = source.ActiveDirectoryDomain
		End With

		Return dest

	End Function

#End Region

End Class
End Namespace
