' Converts v3.1 user-authentication settings into v5211 objects. ConvertItem fills an auth setting
' section by section. It copies plain values, turns string flags into Booleans with
' CCommon.ChengeBoolean, and maps the edit flag with CCommon.GetEditFlag. It also derives the
' per-function colour levels "All", "BlackOnly" and "Off". The ConvertList overloads copy an
' Active Directory domain entry, or turn a server setting or domain entry into a v5211
' authentication server record. The record builders pass the record's edit flag through
' SetEditFlag, which turns Appended into Modified.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth

Namespace V31tov5211.UserAuth
	Public Class CAuthSetting

		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting,
									 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting

			Dim iCount As Int32 = 0
			Dim sAuthTypeVal As String

			' A caller can pass an existing object to fill in. If it passes Nothing, a new object
			' is created and the ByRef parameter hands it back; CConvertDevice passes Nothing and
			' uses the return value.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
			End If

			With dest

				' EditFlag
				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.GetEditFlag(source.EditFlag)

				' CommonMode
				With .CommonMode
					' The nested With blocks write into sub-objects of dest, so CommonMode,
					' AuthMode, TrackMode and PublicUserSetting must already exist on it. The
					' matching source sub-objects are read without Nothing checks.
					.LimitAction = source.CommonMode.LimitAction
					' In v3.1 these flags are strings, and they become Booleans here; an empty
					' string gives False.
					.IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				' AuthMode
				With .AuthMode
					sAuthTypeVal = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
				End With

				' TrackMode
				With .TrackMode
					' The track type is copied as-is, with no translation between versions.
					.TrackType = source.TrackMode.TrackType
				End With

				' PublicUserSetting
				With .PublicUserSetting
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

					' FunctionLimit
					With .FunctionLimit
						.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						' The level is decided from the source's own IsEnablePrint property, not
						' from the converted IsEnablePrint above. Colour wins over
						' black-and-white. For example, if IsEnablePrint is True and
						' ColorPrint.IsPrint is True, the level is "All". If only BwPrint.IsPrint
						' is True, it is "BlackOnly". If neither is True, EnablePrint2 is not
						' assigned and keeps whatever dest already held.
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrint2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						' Scan has no black-and-white check. If scan is enabled and
						' ColorSend.IsSend is False, the level is always "BlackOnly".
						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If
						' Copy is graded by the print settings, ColorPrint and BwPrint, with the
						' same case where nothing is assigned when both are False.
						If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnableCopy2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
						' Fax is graded by ColorSend, the same way as scan.
						If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "BlackOnly"
							End If
						Else
							.EnableFaxSend2 = "Off"
						End If
					End With

					' ColorSend
					With .ColorSend
						' This converts the string Send. The scan and fax levels above read the
						' source's separate IsSend property instead.
						.IsSend = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With


			End With

			Return dest
		End Function


		''' <summary>
		''' Copies an Active Directory domain entry into the v5211 domain type and creates dest when
		''' it is Nothing. Here Entry is assigned directly, unlike the server-record overload, which
		''' converts it with ChengeBoolean.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
									  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function


		''' <summary>
		''' Builds one authentication server record from a v3.1 server setting. Every recognised
		''' type gets Index "1" and IsEntryInfo True, so the setting fills the first, active slot.
		''' For an unrecognised ServerType the record is returned with only its constructor
		''' defaults.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim work As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With work
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						' The new record's ActiveDirectoryInfo, NdsInfo and NtlmInfo must already
						' exist, because they are written without being created here.
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' Passing the EditFlag property ByRef makes VB copy the value in and write
						' the result back after the call. SetEditFlag therefore sees the flag as
						' the constructor set it.
						SetEditFlag(.EditFlag)

					Case "Nds"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Nds"
						' ServerName takes the server's main identifier: the tree for Nds, and the
						' domain for Ntlm and ActiveDirectory.
						.ServerName = source.NdsTree
						.NdsInfo.NdsTree = source.NdsTree
						.NdsInfo.NdsContext = source.NdsContext
						SetEditFlag(.EditFlag)

					Case "Ntlm"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Ntlm"
						.ServerName = source.NtlmDomain
						.NtlmInfo.NtlmDomain = source.NtlmDomain
						SetEditFlag(.EditFlag)
				End Select
			End With

			Return work
		End Function

		''' <summary>
		''' Turns a domain entry into an ActiveDirectory server record that keeps the entry's index.
		''' The Entry string becomes IsEntryInfo; for example, "1" gives True and "" gives False.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim work As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With work
				.Index = source.Index
				.IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With

			Return work
		End Function

		''' <summary>
		''' When v31 Added ,PVS change update
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag)

			' Only Appended is rewritten, to Modified; every other value is left as it is.
			Select Case enmEditFlag
				Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
					enmEditFlag = v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
				Case Else
			End Select

		End Sub

	End Class
End Namespace
