' Converts the V401 user-authentication setting into the V611 form, filling a destination the
' caller gives or a new one. ConvertItem works through the common, authentication, track and
' public-user sections in turn and copies their fields one to one. It converts each Active
' Directory domain entry through ConvertList. It also derives the V611 string-valued function
' limits (All, BlackOnly or Off) from the V401 boolean flags. Every nested section of dest is
' written through With blocks and never created, so dest must already hold them, and source and
' each of its sections must be non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter

Namespace V401toV611.UserAuth
Public Class CAuthSetting

	''' <summary>
	''' 認証設定を変換する
	''' </summary>
	''' <param name="source">変換する認証設定</param>
	''' <param name="dest">変換後の認証設定</param>
	''' <remarks>
	''' </remarks>
	Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting, _
									   ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting) As _
									   DataObjectV611.Device.UserAuth.CAuthSetting
		Dim i As Integer = 0
		' Only the top-level object is created when dest is Nothing; because dest is ByRef, the
		' caller's variable receives it as well.
		If dest Is Nothing Then
			dest = New DataObjectV611.Device.UserAuth.CAuthSetting
		End If

		With dest
			'
			'共通設定画面
			With .CommonMode
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
				.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
			End With

			'
			'認証設定画面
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
					' The domain list is replaced rather than merged, so entries already in dest
					' are dropped; entries are appended in source order as one converted copy per
					' source entry, and an empty source list leaves it empty.
					.ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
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

                        ' For the server-side limits each string has only two values: a True flag
                        ' gives All and a False one gives Off, with no BlackOnly case. Box, USB
                        ' scan and manual address input have no string form and are copied only as
                        ' booleans.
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

			'
			'トラック設定
			With .TrackMode
				.TrackType = source.TrackMode.TrackType
			End With


			'
			'共有ユーザー設定
			With .PublicUserSetting
				' The public-user fields, including the password, are copied verbatim, and the
				' limit counters keep their values without range checks.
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
				'Begin "v5.5 Change"
				With .FunctionLimit
					.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

					'PRINT
					If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnablePrint2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
							.EnablePrint2 = "BlackOnly"
						Else
							.EnablePrint2 = "Off"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					'PRINT SEND

					If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnablePrintSend2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
							.EnablePrintSend2 = "BlackOnly"
						Else
							.EnablePrintSend2 = "Off"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If

					'SCAN

					If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
						If source.PublicUserSetting.ColorSend.IsSend = True Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If

					'COPY

					If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
						If source.PublicUserSetting.ColorPrint.IsPrint = True Then
							.EnableCopy2 = "All"
						ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
							.EnableCopy2 = "BlackOnly"
						Else
							.EnableCopy2 = "Off"
						End If
					Else
						.EnableCopy2 = "Off"
					End If

					'FAX SEND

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
				'End "v5.5 Change"


			End With

		End With

		Return dest
	End Function
	''' <summary>
	''' Converts a single domain entry, returning a new V611 object with Index, Entry and the domain
	''' name copied; ConvertItem calls it once for each list element.
	''' </summary>
	Public Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		Dim result As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		With result
			.Index = source.Index
			.Entry = source.Entry
			.ActiveDirectoryDomain = source.ActiveDirectoryDomain
		End With
		Return result
	End Function
End Class
End Namespace
