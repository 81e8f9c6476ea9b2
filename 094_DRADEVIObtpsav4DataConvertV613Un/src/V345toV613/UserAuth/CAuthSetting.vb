' Converts V345 user-authentication settings into V613 form. ConvertItem walks the nested groups
' (common mode, auth mode with its server setting, track mode and public-user setting) and copies
' matching fields into dest, which is created when Nothing and otherwise updated in place and
' returned. ConvertList turns one Active Directory domain entry into its V613 form for the server
' setting's domain list. The V613 side also has string permission fields ending in 2 with no V345
' source field; they are derived from the Boolean enable flags and, for the public user, from the
' colour print and send settings.
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Namespace V345toV613.UserAuth

	Public Class CAuthSetting
		''' <summary>
		''' Every nested group read from source must be non-null; none is checked.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V345.Device.UserAuth.CAuthSetting, ByRef dest As V613.Device.UserAuth.CAuthSetting) As V613.Device.UserAuth.CAuthSetting
			' An Integer initialized from Nothing is 0; it serves only as the domain-list loop
			' index.
			Dim i As Integer = Nothing

			If dest Is Nothing Then
				dest = New V613.Device.UserAuth.CAuthSetting
			End If
			With dest

				'CommonMode 
				With .CommonMode
					' The nested With blocks write into sub-objects dest already holds, so
					' CommonMode, AuthMode with its ServerSetting and FunctionLimit, TrackMode and
					' PublicUserSetting with its parts must exist on dest before this runs.
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				'AuthMode
				With .AuthMode
					.AuthType = source.AuthMode.AuthType
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin

					'ServerSetting 
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The domain list is replaced by a new one rather than merged, so entries
						' from a reused dest are dropped; an empty source list leaves it empty.
						.ActiveDirectoryDomainInfoList = New V613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next

						'FunctionLimit 
						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox


							' Server-side limits have only two states: each string field becomes
							' All when its V345 flag is True and Off otherwise, with no BlackOnly
							' case.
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

				'TrackMode
				.TrackMode.TrackType = source.TrackMode.TrackType

				'PublicUserSetting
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

					'TotalPrint
					With .TotalPrint
						' Limits and their on flags are copied unchanged. The 2-suffixed strings
						' below read from source, not from these copies, so the order of these
						' blocks does not affect them.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With

					'BwPrint
					With .BwPrint
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					'ColorPrint
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					'ColorSend 
					.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
					'FunctionLimit 
					With .FunctionLimit
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

						' Print, print-send and copy follow one rule. Disabled gives Off, enabled
						' with ColorPrint.IsPrint gives All, and enabled with only BwPrint.IsPrint
						' gives BlackOnly. For example, IsEnablePrint True, ColorPrint.IsPrint
						' False and BwPrint.IsPrint True yield BlackOnly. If the function is
						' enabled but neither IsPrint is True, the field is not assigned and keeps
						' whatever dest held.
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


						' Scan and fax send depend on ColorSend.IsSend instead. Enabled with
						' IsSend True gives All and enabled with False gives BlackOnly, so unlike
						' the print cases these fields are assigned on every path.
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
		''' Builds a new V613 entry from one source entry, copying Index, Entry and the domain name
		''' unchanged.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As V345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Return New V613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {
				.Index = source.Index,
				.Entry = source.Entry,
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			}

		End Function
	End Class
End Namespace
