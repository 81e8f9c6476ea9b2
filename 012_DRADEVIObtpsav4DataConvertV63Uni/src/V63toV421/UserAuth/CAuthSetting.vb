' Converts user authentication settings from V63 to V421. ConvertItem fills a V421 auth setting
' section by section: common mode, auth mode with its server settings and domain list, track mode,
' and the public user. Most fields are copied one to one, but several are rewritten. Combined auth
' types collapse to a single type, and a user-select track type is resolved by the caller's flag.
' The string-valued "2" function limits override the copied booleans and, for the public user,
' also decide the print and colour-send permissions.
Namespace V63toV421.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' IsNeedTrack is read only when the source track type is "UserSelect". dest is ByRef, so a
		''' new instance created here also reaches the caller's variable.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV421.Device.UserAuth.CAuthSetting
			If dest Is Nothing Then
				dest = New DataObjectV421.Device.UserAuth.CAuthSetting
			End If

			'CommonMode
			With dest.CommonMode
				' Writes go into sub-objects dest already exposes. The Active Directory domain
				' list is the only part of dest replaced with a new object in this method.
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
				.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
			End With

			'AuthMode
			With dest.AuthMode
				' Combined modes are reduced to one type: "DeviceAndServer" takes whatever the
				' source's DefaultAuthType holds, and "DeviceAndExtServer" becomes "Device". Any
				' other value, for example "Device", is copied unchanged.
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

				'ServerSetting                         
				With .ServerSetting
					' Server type, domains, NDS tree and context, and the password setting are
					' copied as they stand.
					.ServerType = source.AuthMode.ServerSetting.ServerType
					.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
					.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
					.NdsTree = source.AuthMode.ServerSetting.NdsTree
					.NdsContext = source.AuthMode.ServerSetting.NdsContext
					.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
					.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


					'ActiveDirectoryDomainInfoList                         
					.ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
					Dim idx As Integer = 0
					' The list was just replaced by a new empty one, so it ends with exactly the
					' source's entries in source order; zero source entries leave it empty.
					For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
					Next

					'FunctionLimit                         
					With .FunctionLimit
						' These copies are provisional. The five flags with a "2" counterpart
						' (print, scan, print-send, copy, fax-send) are overwritten just below, so
						' only IsEnableBox, IsEnableScanToUsb and IsEnableAddressManualInput keep
						' the copied value.
						.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        'for C554,C454,C364,C284,C224
                        'FunctionLimit
                        With source.AuthMode.ServerSetting.FunctionLimit
                            'EnablePrint
                            If .EnablePrint2 = "Off" Then
                                ' Only the exact string "Off" disables a function; any other
                                ' value, such as "BlackOnly" or "All", enables it. For example, a
                                ' copied IsEnablePrint of False with EnablePrint2 "All" ends as
                                ' True. Moving this block above the plain copies would let the
                                ' copied booleans win instead.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            'EnablePrintSend
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            'EnableCopy
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'EnableScan
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            'EnableFaxSend
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                        ' End C364,C284,C224 ---------------------------
                    End With
                End With
            End With

            With dest.TrackMode
                ' The type is copied first and then resolved. "UserSelect" becomes
                ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it is False;
                ' every other type stays as copied.
                .TrackType = source.TrackMode.TrackType

                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

            '2015.10.06 AAe-9820で追加----------------------------------------------------
            With dest.PublicUserSetting
                ' The public user's identity, password and track fields are copied unchanged,
                ' including the password string.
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

                'Total
                With .TotalPrint
                    ' Limits and limit flags copied in this and the next two blocks are kept. The
                    ' BwPrint and ColorPrint IsPrint values copied below are always recomputed
                    ' from the "2" limits near the end, so they never survive.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BW (mono)
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'Color
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    ' This copy is always replaced by the scan and fax-send rule at the end of the
                    ' method.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'FunctionLimit
                With .FunctionLimit
                    ' As in the server section, the five flags with a "2" counterpart are
                    ' overwritten below; box, address manual input and scan-to-USB keep these
                    ' copied values.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'for C554,C454,C364,C284,C224 convert
                    With source.PublicUserSetting.FunctionLimit
                        ' Same rule as the server limits: exactly "Off" gives False, and anything
                        ' else gives True.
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

                        ' Print permissions follow the strongest of the print, print-send and copy
                        ' limits. Any "All" enables colour and black-and-white printing; otherwise
                        ' any "BlackOnly" enables black-and-white only. For example, EnablePrint2
                        ' "BlackOnly" with EnableCopy2 "All" gives both True, because the "All"
                        ' test runs first.
                        If (.EnablePrint2 = "All") OrElse
                            (.EnablePrintSend2 = "All") OrElse
                            (.EnableCopy2 = "All") Then
                            '印刷、送信、コピーのどれかがオールならパブリックユーザはカラー、モノクロ印刷を有効にする
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf (.EnablePrint2 = "BlackOnly") OrElse
                            (.EnablePrintSend2 = "BlackOnly") OrElse
                            (.EnableCopy2 = "BlackOnly") Then
                            '印刷、送信、コピーのどれかがモノクロのみならパブリックユーザはモノクロ印刷のみを有効にする
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Reached when none of the three is "All" or "BlackOnly", including
                            ' when all three are "Off"; both print permissions end False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour sending is disabled only when both scan and fax send are exactly
                        ' "Off"; if either holds any other value, IsSend becomes True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            'スキャン及びFAXのどちらも無効ならパブリックユーザはカラー送信を無効にする
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
            '------------------------------------------------------------------------------

            Return dest
        End Function

        'ActiveDirectoryDomainInfoList
        Public Shared Function ConvertList(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts one domain entry: a new V421 object receives its Index, Entry and domain
            ' name unchanged.
            Dim dest As New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
