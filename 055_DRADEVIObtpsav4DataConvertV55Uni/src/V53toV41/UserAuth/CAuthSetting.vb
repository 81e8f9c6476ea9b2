' Converts the V53 user authentication setting into the V41 form, reducing V53 options to values
' V41 accepts. ConvertItem fills a caller-supplied or new V41 object section by section: common
' mode, auth mode with its server settings and function limits, track mode, and the public user.
' String-valued V53 function limits overwrite the boolean flags copied just before them, and for
' the public user they also derive the color print and send flags. ConvertList converts one Active
' Directory domain entry and is called once per entry of the server setting's domain list.
#Region "Imports"

Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV53
#End Region 'Imports

Namespace V53toV41.UserAuth
	Public Class CAuthSetting

#Region "Method"
		''' <summary>
		'''  取得する
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
										  ByRef dest As v4.DataObjectV41.Device.UserAuth.CAuthSetting, _
										  ByVal IsNeedTrack As Boolean) As v4.DataObjectV41.Device.UserAuth.CAuthSetting

			Dim iCount As Integer = 0
			' When dest is Nothing, as when called from CConvertDevice.DataDataToV41, a new V41
			' setting is created and returned through both the ByRef parameter and the return
			' value.
			If dest Is Nothing Then
				dest = New v4.DataObjectV41.Device.UserAuth.CAuthSetting
			End If

			With dest
				'共通設定
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				With .AuthMode
					' Combined modes map to a single V41 type: DeviceAndServer takes whatever the
					' source's DefaultAuthType holds, DeviceAndExtServer becomes Device, and any
					' other value passes through unchanged.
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

						' The domain list is replaced with a new one built from the source in the
						' same order; the source list must not be Nothing.
						.ActiveDirectoryDomainInfoList = New v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
						Next

						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							' FaxOnly becomes Off in V41; any other value passes through
							' unchanged.
							If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
								.EnableAddressManualInput = "Off"
							Else
								.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
							End If

							.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

							' The inner With now refers to the source, so the dest flags are
							' written by full path. Because these checks run after the direct
							' copies above, they win: each of the five flags is False only when
							' its V53 string is exactly Off, and True for anything else, so
							' BlackOnly or an empty string gives True.
							With source.AuthMode.ServerSetting.FunctionLimit
								'印刷ONOFF
								If .EnablePrint2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
								End If

								'送信ONOFF
								If .EnablePrintSend2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
								End If

								'コピーONOFF
								If .EnableCopy2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
								End If

								'スキャONOFF									
								If .EnableScan2 = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
								End If

								'FAX送信ONOFF
								If .EnableFaxSend2 = "Off" Then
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
					' Only UserSelect is rewritten; every other track type is copied unchanged.
					If (.TrackType = "UserSelect") Then
						' The condition holds when IsNeedTrack is True, giving
						' OnWithUserAuthentication; False gives None.
						If 0 <> IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				'パブリックユーザ設定
				With .PublicUserSetting
					' Public user identity, password and track fields are copied unchanged.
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
						If source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
							.EnableAddressManualInput = "Off"
						Else
							.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
						End If
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
						.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
						.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
						.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

						' Same rule as the server function limit: the five flags copied just above
						' are overwritten, and each is False only for an exact Off string.
						With source.PublicUserSetting.FunctionLimit
							'印刷ONOFF
							If .EnablePrint2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
							End If

							'送信ONOFF
							If .EnablePrintSend2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
							End If

							'コピーONOFF
							If .EnableCopy2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
							End If

							'スキャONOFF									
							If .EnableScan2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
							End If

							'FAX送信ONOFF
							If .EnableFaxSend2 = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
							End If

							'	 3色ON/OFF（旧機能）
							If .EnablePrint2 = "All" OrElse _
							   .EnablePrintSend2 = "All" OrElse _
							   .EnableCopy2 = "All" Then
								' All in any of print, send or copy enables both color and
								' black-and-white printing. All is checked before BlackOnly, so
								' EnablePrint2 BlackOnly with EnableCopy2 All still gives color
								' True. This overwrites the IsPrint values copied from the source
								' ColorPrint and BwPrint above.
								dest.PublicUserSetting.ColorPrint.IsPrint = True
								dest.PublicUserSetting.BwPrint.IsPrint = True
							ElseIf .EnablePrint2 = "BlackOnly" OrElse _
								   .EnablePrintSend2 = "BlackOnly" OrElse _
								   .EnableCopy2 = "BlackOnly" Then
								' No All but at least one BlackOnly keeps black-and-white printing
								' only; with neither value, both are turned off.
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = True
							Else
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = False
							End If

							'	スキャ/FAXON/OFF（旧機能）
							If .EnableScan2 = "Off" AndAlso _
							   .EnableFaxSend2 = "Off" Then
								' Color send is off only when both scan and fax send are Off,
								' replacing the IsSend value copied earlier; either one being
								' enabled keeps it on.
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
		'''  取得する
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


			' Builds a new V41 domain entry from the index, entry and domain name of one V53
			' entry; ConvertItem calls it once per list element.
			Dim dest As New v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

#End Region 'Method

	End Class
End Namespace
