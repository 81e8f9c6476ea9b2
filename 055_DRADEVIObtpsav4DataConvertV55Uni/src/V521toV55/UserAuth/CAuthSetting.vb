' Copies a V521 user-authentication setting into the V55 model. ConvertItem walks the common mode,
' the authentication mode with its server setting, the track mode and the public-user setting,
' copying most fields one to one. Two kinds of change happen on the way: the NDS server type is
' renamed, and the string-valued function limits (the fields ending in 2) are derived from the
' V521 booleans. At server level these become only All or Off, while for the public user they are
' graded into All, BlackOnly or Off using the colour and black-and-white permissions. ConvertList
' copies one Active Directory domain entry for the rebuilt domain list.
Namespace V521toV55.UserAuth
Public Class CAuthSetting
	Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting) As DataObjectV55.Device.UserAuth.CAuthSetting
		Dim i As Integer = 0

		' A Nothing dest is replaced by a new object that is both written back through the ByRef
		' parameter and returned; an existing dest is overwritten field by field.
		If dest Is Nothing Then
			dest = New DataObjectV55.Device.UserAuth.CAuthSetting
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
					' The V521 value NdsOverTcpIp is stored as Nds; every other server type passes
					' through unchanged.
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
					' The domain list is always a new list, so entries already in dest are
					' discarded; each source entry is copied in order through ConvertList.
					.ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
					For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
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

						' At server level the derived string fields use only All and Off, with
						' True mapping to All and False to Off. There is no BlackOnly grade
						' because no colour permission is consulted here.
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
				' The public user's identity, password, overwrite flag and track assignment are
				' copied unchanged.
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
				' The numeric limits and their on/off flags are copied unchanged for total,
				' black-and-white and colour printing.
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
				With .FunctionLimit 'FunctionLimit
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

					' Print, print-send and copy are graded by the print permissions: colour
					' printing allowed gives All, otherwise black-and-white printing allowed gives
					' BlackOnly. For example, IsEnablePrint True, ColorPrint.IsPrint False and
					' BwPrint.IsPrint True yield BlackOnly, while IsEnablePrint False yields Off
					' whatever the print flags say.
					If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
						If source.PublicUserSetting.ColorPrint.IsPrint Then
							.EnablePrint2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
						If source.PublicUserSetting.ColorPrint.IsPrint Then
							.EnablePrintSend2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If

					' Scan and fax send are graded by ColorSend instead. With the function
					' enabled, colour sending allowed gives All and anything else gives BlackOnly,
					' because no black-and-white send flag is checked.
					If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
						If source.PublicUserSetting.ColorSend.IsSend Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If

					If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
						If source.PublicUserSetting.ColorPrint.IsPrint Then
							.EnableCopy2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If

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
			End With
		End With
		Return dest

	End Function

    ''' <summary>
    ''' Builds a new V55 domain entry holding the source's index, entry value and domain name,
    ''' leaving the source object as it was.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim newSource As New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With newSource
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return newSource
    End Function

End Class
End Namespace
