' Converts a V55 user authentication setting into the V345 form. ConvertItem walks the common,
' authentication-mode, track and public-user sections in turn, copying most fields directly and
' rewriting those whose values differ between the two forms: combined authentication types are
' collapsed, string-valued function limits are folded into booleans, a user-select track type is
' resolved by the caller's flag, and the public user's print and color send permissions are
' recomputed from the function limits. ConvertList converts one Active Directory domain entry and
' is called once for each entry of the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V55toV345.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' As with the other converters, dest is ByRef, created when Nothing and returned. Every
		''' source section read below must be non-null, since none is checked.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting
			Dim addIndex As Integer = 0

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting
			End If

			With dest
				' --------
				'  Common
				' --------
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				' -------------------
				'  認証の方法
				' -------------------
				With .AuthMode
					' Strings are compared exactly. For example "DeviceAndServer" with
					' DefaultAuthType "Device" gives "Device", "DeviceAndExtServer" always gives
					' "Device", and any other value passes through unchanged.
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

						' The destination list is replaced with a new one holding one converted
						' entry per source entry, in source order; an empty source list leaves it
						' empty.
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For addIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(addIndex)))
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
							' These checks overwrite five of the booleans just copied, so only
							' IsEnableBox, IsEnableScanToUsb and IsEnableAddressManualInput keep
							' their V55 boolean values. Exactly "Off" gives False and any other
							' value gives True, so "BlackOnly" counts as enabled. Writes name dest
							' explicitly because this With block refers to the source.
							With source.AuthMode.ServerSetting.FunctionLimit
								If .EnablePrint2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
								End If
								If .EnablePrintSend2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
								End If
								If .EnableCopy2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
								End If
								If .EnableScan2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
								End If
								If .EnableFaxSend2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
								End If
							End With
						End With
					End With
				End With

				' ---------
				'  トラック
				' ---------
				With .TrackMode
					' The track type is copied first, and only "UserSelect" is then rewritten to a
					' fixed value chosen by IsNeedTrack; every other track type passes through.
					.TrackType = source.TrackMode.TrackType
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				' -------------------------
				'  アクセス可能な機能の制限
				' -------------------------
				With .PublicUserSetting
					' Identity and credential fields, including the password, are copied verbatim.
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


					' ----------------
					'  プリント上限値
					' ----------------
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With
					' ----------------
					'  白黒プリント
					' ----------------
					With .BwPrint
						' IsPrint for black-and-white and color is copied here, but all three
						' branches of the print check further down overwrite both values, so these
						' copies never reach the caller.
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					' ----------------
					' カラープリント
					' ----------------
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					' ----------------
					' カラー送信
					' ----------------
					With .ColorSend
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With

					' ----------------
					'  機能選択
					' ----------------
					With .FunctionLimit
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						' This is the same folding as for the server function limits: exactly
						' "Off" gives False and anything else gives True, overriding the booleans
						' copied above.
						With source.PublicUserSetting.FunctionLimit
							If .EnablePrint2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
							End If
							If .EnablePrintSend2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
							End If
							If .EnableCopy2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
							End If
							If .EnableScan2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
							End If
							If .EnableFaxSend2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
							End If

							' プリント関連
							' すべての機能が「利用できる」
							If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then
								dest.PublicUserSetting.ColorPrint.IsPrint = True
								dest.PublicUserSetting.BwPrint.IsPrint = True

								' 白黒のみ利用できる(カラーは利用できない)
							ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = True

								' そもそも利用できる機能がない(白黒、カラーともに利用できない)
							Else
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = False
							End If
							' プリントスキャン関連
							If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
								' Color send is turned off unless scan or fax send is "All". For
								' example, scan "Off" with fax send "BlackOnly" gives False.
								dest.PublicUserSetting.ColorSend.IsSend = False
							Else
								' Either scan or fax send at "All" is enough, and the print
								' settings play no part in color send.
								dest.PublicUserSetting.ColorSend.IsSend = True
							End If
						End With
					End With
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Creates a new V345 entry on each call and copies Index, Entry and the domain name; the
		''' source entry must be non-null.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function

	End Class
End Namespace
