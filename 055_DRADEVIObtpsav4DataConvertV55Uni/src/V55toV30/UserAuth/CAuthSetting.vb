' Converts V55 user authentication settings into V30 form. Most members are copied as they are,
' but a few values are rewritten: two combined auth types, one NDS server type, and a user-select
' track type that the caller resolves through IsNeedTrack. The five function limits in both the
' server setting and the public user setting are first copied as booleans and then overwritten
' from their string counterparts. The public user's colour print, black-and-white print and colour
' send flags are also recomputed from those same strings. ConvertList turns one domain info entry
' into its V30 form.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Namespace V55toV30.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' copy CAuthSetting from V55 to V30.
		''' </summary>
		''' <param name="source">object of V55</param>
		''' <param name="dest">object of V30</param>
		''' <returns>object of V30</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
    ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0

			' The destination is ByRef: Nothing is replaced by a new setting that both the
			' caller's variable and the return value refer to, while an existing one is updated in
			' place.
			If dest Is Nothing Then
				dest = New v3.DataObjectV30.Device.UserAuth.CAuthSetting
			End If

			With dest
				'common mode
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With


				With .AuthMode
					' "DeviceAndServer" takes the V55 DefaultAuthType value instead, and
					' "DeviceAndExtServer" becomes "Device". Any other type passes through
					' unchanged.
					If "DeviceAndServer" = source.AuthMode.AuthType Then
						.AuthType = source.AuthMode.DefaultAuthType
					ElseIf "DeviceAndExtServer" = source.AuthMode.AuthType Then
						.AuthType = "Device"
					Else
						.AuthType = source.AuthMode.AuthType
					End If
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin

					With .ServerSetting
						' "NdsOverTcpIp" is shortened to "Nds"; every other server type is copied
						' unchanged.
						If "NdsOverTcpIp" = source.AuthMode.ServerSetting.ServerType Then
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
						' A new list replaces the old one, so reusing a destination does not pile
						' up domain entries. Items are converted one by one in source order.
						.ActiveDirectoryDomainInfoList = New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next

						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							' These checks overwrite five of the six booleans copied just above;
							' only IsEnableBox keeps its copied value. Any string other than "Off"
							' turns the function on, so an EnablePrint2 of "BlackOnly" yields
							' IsEnablePrint True.
							With source.AuthMode.ServerSetting.FunctionLimit
								If "Off" = .EnablePrint2 Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
								End If

								If "Off" = .EnablePrintSend2 Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
								End If

								If "Off" = .EnableCopy2 Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
								End If

								If "Off" = .EnableScan2 Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
								End If

								If "Off" = .EnableFaxSend2 Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
								End If
							End With
						End With
					End With
				End With

				With .TrackMode
					.TrackType = source.TrackMode.TrackType
					' Only "UserSelect" is resolved: with IsNeedTrack True it becomes
					' "OnWithUserAuthentication", otherwise "None". Other track types stay as
					' copied.
					If "UserSelect" = .TrackType Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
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

					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With

					' The IsPrint values copied here for black-and-white and colour print are
					' recomputed later from the function limit strings, so only IsLimitOn and
					' Limit keep their copied values.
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
						' As in the server setting, the five booleans other than IsEnableBox are
						' replaced from the string fields.
						With source.PublicUserSetting.FunctionLimit
							If "Off" = .EnablePrint2 Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
							End If

							If "Off" = .EnablePrintSend2 Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
							End If

							If "Off" = .EnableCopy2 Then
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
							End If

							If "Off" = .EnableScan2 Then
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
							End If

							If "Off" = .EnableFaxSend2 Then
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
							End If

							' Print, print send and copy are checked together, and "All" in any of
							' them wins over "BlackOnly". For example, with EnablePrint2
							' "BlackOnly" and EnableCopy2 "All", both colour and black-and-white
							' print end up True. If none of the three is "All" or "BlackOnly",
							' both are False.
							If "All" = .EnablePrint2 OrElse _
							"All" = .EnablePrintSend2 OrElse _
							"All" = .EnableCopy2 Then
								dest.PublicUserSetting.ColorPrint.IsPrint = True
								dest.PublicUserSetting.BwPrint.IsPrint = True
							ElseIf "BlackOnly" = .EnablePrint2 OrElse _
							"BlackOnly" = .EnablePrintSend2 OrElse _
							"BlackOnly" = .EnableCopy2 Then
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = True
							Else
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = False
							End If

							' Colour send is turned off unless scan or fax send is "All". This
							' overrides the IsSend value copied above.
							If "All" <> .EnableScan2 AndAlso "All" <> .EnableFaxSend2 Then
								dest.PublicUserSetting.ColorSend.IsSend = False
							Else
								dest.PublicUserSetting.ColorSend.IsSend = True
							End If
						End With
					End With
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' copy CActiveDirectoryDomainInfo from V55 to V30.
		''' </summary>
		''' <param name="source">object of V55.</param>
		''' <returns>object of V30.</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim ret As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

			ret = New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Each call returns a fresh V30 entry with its three members copied unchanged.
			With ret
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return ret

		End Function




	End Class 'CAuthSetting
End Namespace
