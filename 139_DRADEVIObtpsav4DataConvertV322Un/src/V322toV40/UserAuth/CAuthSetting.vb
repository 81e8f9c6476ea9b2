' Copies V322 user authentication settings field by field into a V40 setting. It covers the common
' mode, the authentication mode with its server settings and domain list, the track mode, and the
' public user's limits. ConvertItem walks the object tree with nested With blocks and uses
' ConvertList for each Active Directory domain entry. The source tree must be complete, since
' every nested source object is read without a Nothing check.
Namespace V322toV40.UserAuth
	''' <summary>
	''' Copies V322 user authentication settings into the V40 shape. Nested objects on dest are
	''' updated in place, so they must already exist.
	''' </summary>
	Public Class CAuthSetting
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
								  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting

			Dim i As Integer = 0

			' dest is ByRef, so a caller passing a variable holding Nothing gets the new setting
			' back in that variable. A caller passing the literal Nothing, as the device converter
			' does, uses the return value instead.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
			End If

			With dest

				'To Convert the CCommonMode class item
				With .CommonMode
					' Each nested block is reached through an existing property of dest. A V40
					' setting created just above therefore relies on its constructor to create
					' CommonMode, AuthMode, TrackMode and PublicUserSetting.
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With

				'To Convert the CAuthMode class item
				With .AuthMode
					.AuthType = source.AuthMode.AuthType
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin
					'To Convert the ServerSetting
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						'To Convert the CActiveDirectoryDomainInfoList
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						' The domain list is the one nested object here that is replaced rather
						' than updated. Entries on a passed dest are discarded, and the result
						' holds exactly the source entries in source order. An empty source list
						' skips the loop.
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							' Entries are read by position, so a source list of three entries
							' yields destination entries 0, 1 and 2, each keeping its own Index
							' value from the source.
							.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
						Next
						'To Convert the FunctionLimit
						With .FunctionLimit
							' The server-side function limit and the public user's function limit
							' further down are separate objects with the same six flags. Each is
							' copied from its own source counterpart.
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
						End With
					End With
				End With

				'To Convert the CTrackMode class item
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				'To Convert the CAuthUserSetting class item
				With .PublicUserSetting
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					' The password text is copied as stored, with no change of form.
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName
					'To Convert the FunctionLimit
					With .FunctionLimit
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
					End With
					'To Convert the TotalPrint
					With .TotalPrint
						' Each print limit keeps its numeric limit and its on/off switch together,
						' so a limit stays inactive on V40 exactly when it was inactive on V322.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					End With
					'To Convert the BwPrint
					With .BwPrint
						.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					'To Convert the ColorPrint
					With .ColorPrint
						.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
						.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					'To Convert the ColorSend
					With .ColorSend
						.IsSend = source.PublicUserSetting.ColorSend.IsSend
					End With
				End With
			End With

			Return dest
		End Function
		''' <summary>
		''' Builds a new V40 domain entry on every call rather than reusing one, so each result is a
		''' separate object from every other converted entry.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function
	End Class
End Namespace
