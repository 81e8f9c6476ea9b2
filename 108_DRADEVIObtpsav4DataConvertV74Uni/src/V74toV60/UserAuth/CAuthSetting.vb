' Converts V74 user authentication settings into V60. ConvertItem fills or creates the destination
' and copies common mode, auth mode with server settings and function limits, track mode, and the
' public user setting; ConvertList converts one Active Directory domain entry and is called per
' item. Only a few values are reshaped: the "DeviceAndExtServer" auth type becomes "Device", and a
' "UserSelect" track type is resolved by IsNeedTrack. The server's print, print send, copy, scan
' and fax send limits are also taken from V74 string fields rather than their boolean
' counterparts. Everything else is copied as is.
Imports SourceV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DestV60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V74toV60.UserAuth
	''' <summary>認証設定情報クラス</summary>
	Public Class CAuthSetting

		''' <summary>オブジェクトのメンバーに値をセットする処理</summary>
		''' <param name="source">変換元オブジェクト(V74)</param>
		''' <param name="dest">変換先オブジェクト(V60)、省略可能</param>
		''' <returns>変換先オブジェクト(V60)</returns>
		Public Shared Function ConvertItem _
		(ByVal source As SourceV74.Device.UserAuth.CAuthSetting _
		, ByRef dest As DestV60.Device.UserAuth.CAuthSetting _
		, ByVal IsNeedTrack As Boolean _
		) As DestV60.Device.UserAuth.CAuthSetting

			' Index for the Active Directory domain loop below.
			Dim i As Integer = 0

			' Because dest is ByRef, a newly created object also reaches the caller's variable.
			If dest Is Nothing Then
				dest = New DestV60.Device.UserAuth.CAuthSetting
			End If

			With dest
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				With .AuthMode
					' Only "DeviceAndExtServer" is changed, becoming "Device"; "DeviceAndServer"
					' and every other type are copied unchanged.
					If source.AuthMode.AuthType = "DeviceAndServer" Then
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

					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The domain list is always replaced with a new one, so entries in a
						' reused destination are dropped. The source list must not be Nothing, and
						' each entry goes through ConvertList in its original order.
						.ActiveDirectoryDomainInfoList = New DestV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next i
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                            ' These five flags overwrite the boolean copies made just above, so
                            ' the order matters. Only the exact string "Off" gives False, and any
                            ' other value gives True, including an empty string or Nothing. For
                            ' example, EnableCopy2 "On" sets IsEnableCopy to True whatever the V74
                            ' IsEnableCopy held.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then
                                    ' dest is named explicitly because, inside this With block, a
                                    ' leading dot refers to the source function limit.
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

				' The track type is copied first and then checked on the destination.
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
					' For example, "UserSelect" becomes "OnWithUserAuthentication" when
					' IsNeedTrack is True and "None" when it is False; any other track type stays
					' as copied.
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				' パブリックユーザー
				With .PublicUserSetting
					' The public user's identity, password and track values are copied one for
					' one. The sub-objects below (total, black-and-white and color print limits)
					' are filled as found on the destination, not created here.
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

                    ' Only the send flag of ColorSend is carried over.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

					With .FunctionLimit
						' Unlike the server limits, the public user's function limits are copied
						' directly, with no "Off" string mapping.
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

			Return dest
		End Function
		''' <summary>
		''' Returns a new V60 entry on each call, with index, entry and domain copied; ConvertItem
		''' calls it once per list item.
		''' </summary>
		Public Shared Function ConvertList _
		 (ByVal source As SourceV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
		 ) As DestV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Return New DestV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {
				.Index = source.Index,
				.Entry = source.Entry,
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			}
		End Function
	End Class
End Namespace
