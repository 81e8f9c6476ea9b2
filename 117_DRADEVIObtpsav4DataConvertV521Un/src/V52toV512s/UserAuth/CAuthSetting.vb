' Fills an authentication setting from a source one: common mode, auth mode with its server
' settings, track mode and the public user setting. ConvertItem writes into a caller-given dest or
' a new one, and also returns it. ConvertList copies one Active Directory domain entry and is
' called for each entry in the server setting's list. In both function limit blocks, the boolean
' flags are copied first. Five of them (print, print send, copy, scan, fax send) are then
' overwritten from the string values returned by the matching members ending in 2, so the strings
' take precedence. The public user's print and color send permissions are likewise derived from
' those strings, replacing the values copied earlier.
#Region " Option Definitions "
Option Compare Binary
Option Explicit On
Option Strict On
#End Region

#Region " Imports List "
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
#End Region

Namespace V52toV512s.UserAuth
	''' <summary>
	''' convert CAuthSetting's member to V512
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

		''' <summary>
		''' convert CAuthSetting's member to V512
		''' </summary>
		''' <param name="source">[In]an object to be copied</param>
		''' <returns>a Object converted from V52</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, _
		   ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV521.Device.UserAuth.CAuthSetting

			' dest is ByRef, so a new object created here is seen by the caller through the
			' argument as well as through the return value.
			If dest Is Nothing Then
				dest = New DataObjectV521.Device.UserAuth.CAuthSetting
			End If

			Dim cnt As Integer = 0
			With dest
				'CommonMode
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				'AuthMode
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
						' The list is replaced with a fresh one rather than appended to, so
						' entries already in a reused dest are dropped; an empty source list
						' leaves the result empty.
						.ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
						For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							' Each entry goes through ConvertList, which builds a new entry with
							' Index, Entry and ActiveDirectoryDomain copied across.
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(cnt)))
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
							.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
							' This overwrites the five flags copied just above. Only the exact
							' string "Off" gives False; Option Compare Binary makes the match
							' case-sensitive, so "off" or any other string gives True.
							With source.AuthMode.ServerSetting.FunctionLimit
								If .EnablePrint2() = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
								End If
								If .EnablePrintSend2() = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
								End If
								If .EnableCopy2() = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
								End If

								If .EnableScan2() = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
								End If
								If .EnableFaxSend2() = "Off" Then
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
								Else
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
								End If
							End With
						End With
					End With
				End With

				'TrackModel
				With .TrackMode
					' UserSelect is not kept. It becomes OnWithUserAuthentication when IsNeedTrack
					' is True, or None otherwise, while every other track type is copied
					' unchanged. For example, UserSelect with IsNeedTrack False gives None.
					.TrackType = source.TrackMode.TrackType
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				'PublicUserSetting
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

					'TotalPrint
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With

					'BwPrint
					With .BwPrint
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						' This IsPrint value, like the one copied for ColorPrint, is replaced
						' further down by a value derived from the print, print send and copy
						' strings.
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
					With .ColorSend
						' This copied value is replaced further down by a value derived from the
						' scan and fax send strings.
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With

					'FunctionLimit
					With .FunctionLimit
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
						' As in the server setting block, the five copied flags are overwritten
						' here: exactly "Off" gives False, and anything else gives True.
						With source.PublicUserSetting.FunctionLimit
							If .EnablePrint2() = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
							End If

							If .EnablePrintSend2() = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
							End If

							If .EnableCopy2() = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
							End If


							If .EnableScan2() = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
							End If


							If .EnableFaxSend2() = "Off" Then
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
							Else
								dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
							End If
							' If any of print, print send or copy is All, both color and
							' black-and-white printing are allowed. Otherwise, if any is
							' BlackOnly, only black-and-white is allowed, and otherwise both are
							' off. For example, print BlackOnly, print send All and copy Off gives
							' both True, because All is checked first.
							If .EnablePrint2() = "All" OrElse _
								 .EnablePrintSend2() = "All" OrElse _
								 .EnableCopy2() = "All" Then
								dest.PublicUserSetting.ColorPrint.IsPrint = True
								dest.PublicUserSetting.BwPrint.IsPrint = True
							ElseIf .EnablePrint2() = "BlackOnly" OrElse _
								 .EnablePrintSend2() = "BlackOnly" OrElse _
								 .EnableCopy2() = "BlackOnly" Then
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = True
							Else
								dest.PublicUserSetting.ColorPrint.IsPrint = False
								dest.PublicUserSetting.BwPrint.IsPrint = False
							End If
							' Color sending is turned on only when scan or fax send is "All".
							' For example, scan "Off" with fax send "All" gives True.
							If .EnableScan2() = "All" OrElse _
							 .EnableFaxSend2() = "All" Then
								dest.PublicUserSetting.ColorSend.IsSend = True
							Else
								dest.PublicUserSetting.ColorSend.IsSend = False
							End If

						End With
					End With
				End With
			End With

			' The returned object is the same instance that dest now refers to.
			Return dest
		End Function

		''' <summary>
		''' convert CActiveDirectoryDomainInfo's member to V512
		''' </summary>
		''' <param name="source">[In]an object to be copied</param>
		''' <returns>a Object convern from V52</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo _
		   ) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' A new entry is built on every call, so the result holds no entry object that is
			' shared with the source list.
			Dim tempInfo As New CActiveDirectoryDomainInfo

			With tempInfo
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return tempInfo
		End Function
	End Class
End Namespace
