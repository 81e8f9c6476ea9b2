' Converts a device's user authentication setting from the V74 model to the V512s model.
' ConvertItem fills a target, creating it when it is Nothing, in four parts: common mode,
' authentication mode with its server setting, track mode, and the public user setting. Each
' active directory domain entry goes through ConvertList. Most fields are copied as they are, but
' some are derived: the auth type is remapped, and five function limit flags are recomputed from
' the V74 string fields. The public user's print and color send permissions are also recomputed
' from those fields. A user-selected track type is settled by the caller's IsNeedTrack flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV512s.UserAuth
	Public Class CAuthSetting

#Region " Public Functions "

#Region " Convert Item Collection "
		Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting
			' dest is ByRef, so a target created here is stored back into the caller's variable
			' too; CConvertDevice passes Nothing and so always gets a new one.
			If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting
			Dim i As Integer

			With dest

				'*****Common Mode*************************************************************************************
				With .CommonMode
					' CommonMode, AuthMode, ServerSetting and the other nested members are written
					' into, not created, so the target object must already hold them.
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With
				'*****************************************************************************************************

				'*****Authentication Mode*************************************************************************
				With .AuthMode
					' Combined modes fold into one type: "DeviceAndServer" takes whatever the
					' source's DefaultAuthType holds, "DeviceAndExtServer" always becomes
					' "Device", and every other value is copied unchanged.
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

					'*****Server Setting ****************************************************************************
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The domain list is rebuilt from scratch, so entries already in the
						' target are dropped; for an empty source list the loop does nothing and
						' the list stays empty.
						.ActiveDirectoryDomainInfoList = New bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							' ConvertList copies each entry into a new object, in source order.
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next
						'*Function Limit*****************************************************************************
						With .FunctionLimit
							' These twelve booleans are copied first, but the five for print,
							' scan, print send, copy and fax send are overwritten just below from
							' the string fields, so only the other seven keep their copied values.
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Any string other than "Off" counts as enabled: for example,
                                ' EnableCopy2 = "BlackOnly" gives IsEnableCopy = True, and only
                                ' "Off" gives False.
                                If .EnablePrint2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                If .EnablePrintSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                If .EnableCopy2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                If .EnableScan2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                If .EnableFaxSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End With

						End With
						'********************************************************************************************
					End With
					'*********************************************************************************************
				End With
				'*****************************************************************************************************

				'*****Track Mode*************************************************************************************
				With .TrackMode
					' The track type is copied first and then tested on the target, so only a
					' copied value of "UserSelect" is rewritten; every other value passes through.
					.TrackType = source.TrackMode.TrackType
					If .TrackType = "UserSelect" Then
						' IsNeedTrack comes from the caller, which in CConvertDevice is the app
						' option BulkFunctionConvertUserSelect. True resolves user selection to
						' tracking with user authentication; False turns tracking off.
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With
				'********************************************************************************************
			End With
			'*****Public User *************************************************************************************
            With dest.PublicUserSetting
                ' The public user setting lies outside the With dest block but writes into the
                ' same target; its nested TotalPrint, BwPrint, ColorPrint, ColorSend and
                ' FunctionLimit objects must already exist there.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password and its overwrite flag are carried over unchanged.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                '******** Bw Print Permission ***************************************************
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    ' IsPrint here, IsPrint in ColorPrint and IsSend in ColorSend are all set
                    ' again at the end from the string fields, so these copied values never reach
                    ' the result; the limits and limit switches do.
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                '*******************************************************************************
                '******** Color Print Permission ***************************************************
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                '*******************************************************************************
                '******** ColorSend Permission ***************************************************
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                '*******************************************************************************
                '******** Function Limit ***************************************************
                With .FunctionLimit

                    ' As in the server setting, the five booleans for print, scan, print send,
                    ' copy and fax send are replaced below by values derived from the string
                    ' fields.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    With source.PublicUserSetting.FunctionLimit
                        If .EnablePrint2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        If .EnablePrintSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        If .EnableCopy2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False Else dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        If .EnableScan2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableScan = False Else dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        If .EnableFaxSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True

                        ' Print permission follows the widest grant among print, print send and
                        ' copy. Any "All" gives color and black; otherwise any "BlackOnly" gives
                        ' black only; otherwise both are off. For example, EnablePrint2 =
                        ' "BlackOnly" with EnableCopy2 = "All" gives both True, because "All" is
                        ' tested first.
                        If (.EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf (.EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Color send is off only when both scan and fax send are "Off"; any other
                        ' value of either one, such as scan "Off" with fax "BlackOnly", turns it
                        ' on.
                        If (.EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With

                End With
                '*******************************************************************************
            End With

			'*******************************************************************************************************
            Return dest
		End Function
#End Region

#End Region

#Region " Private Functions "

#Region " Convert Item "
		''' <summary>
		''' Copies index, entry and domain name into a new V512s object, so each entry in the target
		''' list is a new object.
		''' </summary>
		Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim data As New bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			data.Index = source.Index
            data.Entry = source.Entry
            data.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			Return data
		End Function
#End Region

#End Region

	End Class
End Namespace
