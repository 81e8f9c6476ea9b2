' Converts a v7.2 authentication setting into a v5.0 one by filling a caller-supplied or newly
' created destination field by field. Most values are copied unchanged, but three are remapped.
' DeviceAndExtServer becomes Device, five string limits override their boolean counterparts, and
' UserSelect is resolved through the IsNeedTrack argument. ConvertList turns each Active Directory
' domain entry into a new v5.0 entry and is called once per item while the server settings are
' filled.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV50.Common.CCommon

Namespace V72toV50.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Convert v7.2 to v5.0
		''' </summary>
		''' <param name="source">
		''' IN: v7.2 data
		''' </param>
		''' <param name="dest">
		''' IN/OUT: v5.0 data or empty
		''' </param>
		''' <remarks>if dest is Nothing, create new dest object</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV50.Device.UserAuth.CAuthSetting
			' Loop counter for the Active Directory domain list below.
			Dim _index As Integer = 0

			' A caller passing Nothing, as DataDataToV50 does, gets the new setting through the
			' ByRef dest as well as the return value. Otherwise the given object is filled in
			' place, and any field not assigned here keeps its old value.
			If dest Is Nothing Then
				dest = New DataObjectV50.Device.UserAuth.CAuthSetting()
			End If

			With dest
				' 共通設定
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With
				' 認証モード設定
				With .AuthMode
					' 認証種別
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						' DeviceAndServer and any unlisted type are copied as they are; only
						' DeviceAndExtServer is changed, to Device.
						.AuthType = source.AuthMode.AuthType
					ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
						.AuthType = "Device"
					Else
						.AuthType = source.AuthMode.AuthType
					End If

					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin
					' サーバー設定
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' ActiveDirectoryDomainInfoList
						.ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						' The domain list is replaced with a new one on every call, so entries
						' already in dest are dropped, and an empty source list leaves it empty.
						' Each entry is copied by ConvertList.
						For _index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_index)))
						Next
						' 利用制限
						With .FunctionLimit
							' These five boolean copies are provisional. The string flags checked
							' below overwrite IsEnablePrint, IsEnablePrintSend, IsEnableCopy,
							' IsEnableScan and IsEnableFaxSend, so the copies must stay before
							' that block or the string values would be lost.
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
							.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
							.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

							' Each v7.2 string flag becomes False only when it equals "Off"; any
							' other value, including an empty string or Nothing, becomes True. For
							' example, EnableCopy2 = "BlackOnly" sets IsEnableCopy to True
							' whatever the boolean source said.
							With source.AuthMode.ServerSetting.FunctionLimit
								If .EnablePrint2 = "Off" Then
									' The destination is named in full because the enclosing With
									' now refers to the source.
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

				' 集計管理モード設定 
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
					' The type is copied first and then resolved. UserSelect becomes
					' OnWithUserAuthentication when IsNeedTrack is True and None when it is False,
					' and other types stay as copied.
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				' 公開ユーザー設定
				With .PublicUserSetting
					' Public user fields, including the password and track data, are copied
					' without any mapping.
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

					' TotalPrint
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With
					' BwPrint
					With .BwPrint
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					' ColorPrint
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					' ColorSend
					With .ColorSend
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With
					' FunctionLimit
					With .FunctionLimit
						' Unlike the server limits above, these string limits are copied as they
						' are, with no "Off" check or conversion to booleans.
						.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
						.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
						.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
						.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
						.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
						.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
						.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
						.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
						.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
						.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
					End With
				End With
			End With

			' Returns the same object that dest now refers to.
			Return dest
		End Function

		''' <summary>
		''' Convert v7.2 to v5.0
		''' </summary>
		''' <param name="source">
		''' IN: v7.2 data
		''' </param>
		Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Each call builds a new v5.0 entry from Index, Entry and the domain name, so the v5.0
			' list holds its own entry objects.
			Dim _ActiveDirectoryDomainInfo As New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

			With _ActiveDirectoryDomainInfo
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return _ActiveDirectoryDomainInfo
		End Function


	End Class
End Namespace
