' Converts the V72 user-authentication settings into the V401 form: authentication mode, server
' function limits, tracking mode and the public-user profile. Most fields are copied unchanged.
' The exceptions are the authentication type, the track type and the function limits, where V72
' string limits such as "Off", "All" and "BlackOnly" are collapsed into V401 booleans after the
' plain copy. ConvertList converts one Active Directory domain entry and is called for each
' element while the server setting is filled. IsNeedTrack, supplied by the caller, decides how a
' "UserSelect" track type is resolved.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace V72toV401.UserAuth
Public Class CAuthSetting

#Region "<< ConvertItem >>"
	''' <remarks>
	''' 暫定対応
	''' </remarks>
	Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, _
																		 ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting, _
																		 ByVal IsNeedTrack As Boolean) As DataObjectV401.Device.UserAuth.CAuthSetting
			Dim loop_cnt As Integer = 0

		' dest is ByRef: when it is Nothing, a new object is created, written back to the caller
		' and returned. An existing object is updated in place, and fields not set here keep their
		' previous values.
		If dest Is Nothing Then
			dest = New DataObjectV401.Device.UserAuth.CAuthSetting
		End If
		With dest
			With .CommonMode
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
				.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
			End With
			' Authentication type mapping: "DeviceAndServer" becomes the source's DefaultAuthType,
			' "DeviceAndExtServer" becomes "Device", and any other value is copied as is.
			With .AuthMode
				'ここはさけない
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

					' The domain list is replaced by a new one rather than merged, and ConvertList
					' converts each source entry in its original order. The source list must not
					' be Nothing.
					.ActiveDirectoryDomainInfoList = New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
					For loop_cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(loop_cnt)))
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
					End With
					' These string settings override five of the booleans just copied: "Off" gives
					' False and any other value gives True. The plain copy above therefore
					' survives only for box, scan-to-USB and manual address input, so the two
					' blocks must stay in this order. With now targets the source, so the
					' destination is reached through the full dest path.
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
			With .TrackMode
				' "UserSelect" is resolved from IsNeedTrack: True gives "OnWithUserAuthentication"
				' and False gives "None". Every other track type is copied unchanged.
				.TrackType = source.TrackMode.TrackType
				'ユーザー認証を使うのであればユーザー認証で連携するしない
				If .TrackType = "UserSelect" Then
					If IsNeedTrack Then
						.TrackType = "OnWithUserAuthentication"
					Else
						.TrackType = "None"
					End If
				End If
			End With
			' The public user's identity, password, track and icon fields, page limits and
			' function flags are copied one to one before the derived values below overwrite some
			' of them.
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
				End With

				' As in the server setting, "Off" maps to False and any other string to True for
				' print, print-send, copy, scan and fax send. The derived color, black-and-white
				' and color-send values below also replace the IsPrint and IsSend values copied
				' earlier.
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

					'カラーとモノクロの設定を決める
					If .EnablePrint2 = "All" OrElse _
						 .EnablePrintSend2 = "All" OrElse _
						 .EnableCopy2 = "All" Then
						' Reached when any of print, print-send or copy is "All". This check wins
						' over "BlackOnly" elsewhere, so EnablePrint2 "BlackOnly" with EnableCopy2
						' "All" still enables both color and black-and-white.
						dest.PublicUserSetting.ColorPrint.IsPrint = True
						dest.PublicUserSetting.BwPrint.IsPrint = True
					' With no "All", one "BlackOnly" among the three allows black-and-white only.
					' If none is "All" or "BlackOnly", for example when all three are "Off", both
					' are disabled.
					ElseIf .EnablePrint2 = "BlackOnly" OrElse _
						 .EnablePrintSend2 = "BlackOnly" OrElse _
						 .EnableCopy2 = "BlackOnly" Then
						dest.PublicUserSetting.ColorPrint.IsPrint = False
						dest.PublicUserSetting.BwPrint.IsPrint = True
					Else
						dest.PublicUserSetting.ColorPrint.IsPrint = False
						dest.PublicUserSetting.BwPrint.IsPrint = False
					End If

					' Color sending stays enabled unless both scan and fax send are "Off": scan
					' "Off" with any other fax-send value still gives IsSend True.
					If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
						dest.PublicUserSetting.ColorSend.IsSend = False

					Else
						dest.PublicUserSetting.ColorSend.IsSend = True
					End If
				End With


			End With
		End With

		Return dest
	End Function
#End Region


#Region "CActiveDirectoryDomainInfoList"
	''' <summary>
	''' Returns a new V401 domain entry with Index, Entry and ActiveDirectoryDomain copied from one
	''' V72 entry.
	''' </summary>
	Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		Dim dest As New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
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
