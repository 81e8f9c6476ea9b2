' Copies a V71 user-authentication setting into a V611 one, section by section: common mode, auth
' mode with its server setting and function limits, track mode, and public-user setting.
' ConvertItem fills the destination in place, creating it when dest is Nothing, and hands that
' object back both through the ByRef parameter and as the return value. Three values are rewritten
' on the way: an auth type of "DeviceAndExtServer" becomes "Device", a "UserSelect" track type is
' resolved by IsNeedTrack, and the server function-limit booleans are recomputed from the V71
' string limits. ConvertList copies one Active Directory domain entry for the list loop.
#Region " Imports "


Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV611.Common
#End Region

Namespace V71toV611.UserAuth
	''' <summary>
	''' CAuthSetting
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	''' </history>
	Public Class CAuthSetting

#Region " Constructor "


#End Region

#Region " Public Method "
		''' <summary>
		''' Convert Object.
		''' </summary>
		''' <param name="source">Source object.</param>
		''' <param name="dest">Destination object.</param>
		''' <returns>Destination Object</returns>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting
			' index is only the counter for the domain-list loop further down.
			Dim index As Integer = 0
			' The With blocks below write into dest's nested objects without creating them. A V611
			' CAuthSetting, new or passed in, must therefore already hold CommonMode, AuthMode,
			' TrackMode and PublicUserSetting with their sub-objects. source is read the same way,
			' so it must be fully populated.
			If dest Is Nothing Then
				dest = New DataObjectV611.Device.UserAuth.CAuthSetting()
			End If

			With dest

				'CommonMode
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With
                'AuthMode
                With .AuthMode
                    ' Only "DeviceAndExtServer" is rewritten, to "Device"; "DeviceAndServer" and
                    ' every other value, Nothing included, pass through as they are.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = CType(source.AuthMode.AuthType, String)
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = CType(source.AuthMode.AuthType, String)

                    End If
                    .IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin

					'ServerSetting
					With .ServerSetting
						' ServerType goes through CType to String, while the domain, tree and
						' context strings are copied unchanged.
						.ServerType = CType(source.AuthMode.ServerSetting.ServerType, String)
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						'ActiveDirectoryDomainInfoList
						.ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
						' A fresh list is created just above, replacing whatever dest held, so
						' converting into an existing dest does not accumulate domain entries. The
						' source list must not be Nothing because its Count is read. When it is
						' empty the range is 0 To -1 and no entry is added; otherwise entries keep
						' source order.
						For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
						Next

						'FunctionLimit
						With .FunctionLimit
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							' IsEnableBox and the flags after it have no string counterpart below,
							' so they keep the values copied here.
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint


                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' This step must stay after the boolean copies above. It overwrites
                            ' IsEnablePrint, IsEnablePrintSend, IsEnableCopy, IsEnableScan and
                            ' IsEnableFaxSend from the V71 string settings. Any value other than
                            ' "Off", Nothing included, gives True. For example, EnableCopy2 =
                            ' "BlackOnly" gives IsEnableCopy = True.
                            Dim oFunctionLimit_des As DataObjectV71.Device.UserAuth.Parameter.CFunctionLimit

                            ' oFunctionLimit_des refers to the V71 source FunctionLimit. The
                            ' assignments below go through the full dest path, which reaches the
                            ' same V611 object the enclosing With refers to.
                            oFunctionLimit_des = source.AuthMode.ServerSetting.FunctionLimit

                            If oFunctionLimit_des.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True

                            End If

                            If oFunctionLimit_des.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True

                            End If

                            If oFunctionLimit_des.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True

                            End If


                            If oFunctionLimit_des.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True

                            End If

                            If oFunctionLimit_des.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True

                            End If


                        End With
					End With

				End With
                'TrackMode
                With .TrackMode
                    ' TrackType is copied first and then tested on dest, so only the exact value
                    ' "UserSelect" is changed and any other type passes through.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        ' For example, "UserSelect" with IsNeedTrack True becomes
                        ' "OnWithUserAuthentication", and with False becomes "None".
                        ' CConvertDevice supplies IsNeedTrack from BulkFunctionConvertUserSelect.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

				'Public User Settings
				With .PublicUserSetting
					' Public-user fields, password included, are copied without any conversion.
					' The colour and monochrome rewrites done for track accounts are not applied
					' here.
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
					'TotalPrint
					With .TotalPrint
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

                        ' These five string limits and the remaining limits are read from
                        ' PublicUserSetting.FunctionLimit.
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

			' When the caller passed a variable as dest, that variable and the return value refer
			' to the same object. CConvertDevice passes Nothing and uses the return value.
			Return dest

		End Function

        ''' <summary>
        ''' Creates a new V611 entry on every call and copies Index, Entry and ActiveDirectoryDomain
        ''' as they are; source must not be Nothing. Index does not position the entry: the caller
        ''' appends it in loop order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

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
