' Converts V41 user authentication settings into the V53 model. ConvertItem fills a given or new
' destination from the common mode, the authentication mode with its server settings, the track
' mode and the public user setting. It rebuilds the Active Directory domain list by calling
' ConvertList once per entry. It also derives the string limits such as EnableCopy2 from boolean
' flags. The server setting uses only the function flags, while the public user also uses the
' color print, black-and-white print and color send flags. All values are read from the source, so
' the order of the blocks does not change the result.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Namespace V41toV53.UserAuth
	Public Class CAuthSetting

		'*********************************************************************************
		'['  Class Name: AuthSetting
		'[    Explanation Serial Data
		'[ 
		'['  History
		'[   DRADEVIO.bt.psa.v4.DataConvertV53-00     2005.11.05     New
		'[   DRADEVIO.bt.psa.v4.DataConvertV53-01     2006.02.24     Change CordApi Convert
		'*********************************************************************************
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
			Dim iCount As Integer = 0

			' dest is ByRef; CConvertDevice.DataDatatoV53 passes Nothing, so on that path the
			' setting is always newly created.
			If IsNothing(dest) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
			End If

			With dest
				' Every nested object on both sides is used with no Nothing check. Source and dest
				' must both hold CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and
				' the public user parts.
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

					'****************************************************
					'* Debug Start  
					'* 2007.04.23
					'****************************************************
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

						'Debug Start
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList((source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCount))))
						Next iCount
						'Debug End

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
							'Add 2012.10.11 Start
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
								.EnableCopy2 = "All"
							Else
								.EnableCopy2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
								.EnablePrintSend2 = "All"
							Else
								.EnablePrintSend2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
								.EnablePrint2 = "All"
							Else
								.EnablePrint2 = "Off"
							End If
							'Add 2012.10.11 End
						End With
					End With
				End With
				'****************************************************
				'* Debug End
				'* 2007.04.23
				'****************************************************
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With
				With .PublicUserSetting
					'****************************************************
					'* Debug Start  2007.04.04
					'****************************************************
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					' The password is copied as stored, with OverWritePassword carried alongside
					' it.
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName
					.IconID = source.PublicUserSetting.IconID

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
						'Add 2012.10.11 Start
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
							If source.PublicUserSetting.ColorPrint.IsPrint Then
								.EnablePrint2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
							If source.PublicUserSetting.ColorPrint.IsPrint Then
								.EnablePrintSend2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If
						' Scan and fax send look only at ColorSend.IsSend and fall back to
						' "BlackOnly", so they are always assigned; IsEnableScan True with IsSend
						' False gives "BlackOnly".
						If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
							If source.PublicUserSetting.ColorSend.IsSend Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
							If source.PublicUserSetting.ColorPrint.IsPrint Then
								.EnableCopy2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
							If source.PublicUserSetting.ColorSend.IsSend Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "BlackOnly"
							End If
						Else
							.EnableFaxSend2 = "Off"
						End If
						'Add 2012.10.11 End
					End With

					' Limits and their on flags are copied unchanged. The derivation above reads
					' the print and send flags from the source, so copying them here afterwards
					' does not change its outcome.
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
				End With
			End With
			Return dest
		End Function


		''' <summary>
		''' Takes a single domain entry and returns a new V53 entry with its index, entry and domain
		''' copied, so the rebuilt list shares no objects with the source.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim _v53ActiveDirectoryDomainInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			With _v53ActiveDirectoryDomainInfo
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return _v53ActiveDirectoryDomainInfo
		End Function

	End Class ' AuthSetting
End Namespace ' DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.UserAuth
