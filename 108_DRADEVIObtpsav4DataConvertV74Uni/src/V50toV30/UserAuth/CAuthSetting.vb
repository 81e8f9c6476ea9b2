' Builds a v3 authentication setting from a v4 one, section by section: common mode,
' authentication mode with its server settings and domain list, tracking mode, and public-user
' settings. Most values are copied straight across. Several v4 string settings are folded into v3
' booleans, so some early copies are overwritten later in the same pass. ConvertItem drives the
' work and calls ConvertList once per domain entry.
Namespace V50toV30.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' Fills dest in place and also returns it. No part of source is checked for Nothing. The
		''' sub-objects of dest are used but never created here, so both objects must arrive fully
		''' populated.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
			Dim i As Integer
			' Because dest is ByRef, a caller that passes a variable gets the new object back in
			' it. A literal Nothing gets the object only through the return value.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting()
			End If
			With dest
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				With .AuthMode
					.AuthType = source.AuthMode.AuthType
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin

					With .ServerSetting
						' NdsOverTcpIp is renamed Nds; every other server type passes through
						' unchanged.
						If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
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

						' add 20090827
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
						'End Add


						' modify 20090827
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							' The v3 list is replaced just before this loop, so any entries
							' already in a supplied dest are discarded. The count and order of the
							' new list follow the source list.
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next

						' End modify


						With .FunctionLimit
							' These copies are provisional. The next block overwrites five of
							' these six flags from the v4 strings ending in 2, leaving only
							' IsEnableBox as copied.
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
						End With

						With source.AuthMode.ServerSetting.FunctionLimit

							' Only the exact string Off disables the function; BlackOnly, All or
							' any other value becomes True.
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
					.TrackType = source.TrackMode.TrackType

					' UserSelect is not kept. If IsNeedTrack is True it becomes
					' OnWithUserAuthentication, otherwise None; every other track type stays as
					' copied.
					If .TrackType = "UserSelect" Then
						If IsNeedTrack Then
							.TrackType = "OnWithUserAuthentication"
						Else
							.TrackType = "None"
						End If
					End If
				End With

				' Public-user identity, password and tracking fields are assigned unchanged from
				' source.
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

					' The IsPrint values here and ColorSend.IsSend below are overwritten later
					' from the strings ending in 2. Only Limit and IsLimitOn survive from these
					' blocks.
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
					End With

					' The same Off-only rule as the server limits applies to the public user's
					' flags; IsEnableBox again keeps its copied value.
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

						' The print, print-send and copy settings jointly decide colour and
						' monochrome permission, and All outranks BlackOnly. Example: EnablePrint2
						' BlackOnly with EnableCopy2 All gives both True. BlackOnly with the other
						' two Off gives colour False and monochrome True. No All or BlackOnly
						' anywhere gives both False.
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

						' Colour send is allowed unless both scan and fax send are Off.
						If (.EnableScan2 <> "Off" OrElse .EnableFaxSend2 <> "Off") Then
							dest.PublicUserSetting.ColorSend.IsSend = True
						Else
							dest.PublicUserSetting.ColorSend.IsSend = False
						End If

					End With
				End With
			End With

			' The result is both returned and written to dest, so a caller can assign it directly.
			Return dest
		End Function

		''' <summary>
		''' Copies one domain entry into a new v3 item. Index is carried over as given, not
		''' renumbered from the position in the list.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim item As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
			With item
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return item
		End Function
	End Class
End Namespace
