' Converts V5.2.1 device and device-data objects into V7.4 objects. DevicetoV74 copies the device
' identity fields. DataDatatoV74 builds new V7.4 device data and converts the address book and the
' authentication section through helper classes, each part only when the source part is present.
' CCommon maps edit-flag values and narrows function-limit strings. UserAuth.CAuthSetting copies
' the authentication settings and derives the V7.4 string function-limit fields ("All",
' "BlackOnly", "Off") from the old boolean and colour flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Namespace V521toV74

	''' <summary>
	''' エンハンスオブジェクトクラス
	''' </summary>
	''' <remarks>
	''' V5.2.1　→　V7.4
	''' </remarks>
	Public Class CConvertDevice
		''' <summary>
		''' デバイスオブジェクトをV7.4へ変換（機能情報なし）
		''' </summary>
		''' <param name="_Device">V5.2.1オブジェクト</param>
		''' <returns>V74オブジェクト</returns>
		Public Shared Function DevicetoV74(
		 ByVal _Device As DataObjectV521.CDevice
		) As DataObjectV74.CDevice
			' Assigning to the function name sets the return value, which is returned when the
			' function ends. Only the six identity fields are copied.
			DevicetoV74 = New DataObjectV74.CDevice
			With DevicetoV74
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
		End Function

		''' <summary>
		''' デバイスデータをV7.4へ変換（機能情報あり）
		''' </summary>
		''' <param name="_DeviceData">V5.2.1デバイスデータオブジェクト</param>
		''' <param name="_AppOption">対象機種情報</param>
		''' <returns>V74デバイスデータオブジェクト</returns>
		Public Shared Function DataDatatoV74(
		 ByVal _DeviceData As DataObjectV521.Device.CDeviceData,
		 ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
		 ByVal IsMonochrome As Boolean
		) As DataObjectV74.Device.CDeviceData

			' Address is always created, even when the source has none, so callers get a
			' non-Nothing Address. Authentication is left at whatever the CDeviceData constructor
			' gives unless the source has one.
			DataDatatoV74 = New DataObjectV74.Device.CDeviceData

			'アドレス帳
			DataDatatoV74.Address = New DataObjectV74.Device.CAddress

			' Each collection is converted only when it is non-Nothing; otherwise the new CAddress
			' keeps its own default for that collection.
			If _DeviceData.Address IsNot Nothing Then

				If _DeviceData.Address.AbbrCollection IsNot Nothing Then
					DataDatatoV74.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
					DataDatatoV74.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
					DataDatatoV74.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			'ユーザー認証
			'V4.1時点では認証方式がMFPにしかないので認証関連は新モデル用の情報のみが存在する。なので、ここは旧→新の変換を行う。
			If _DeviceData.Authentication IsNot Nothing Then

				' A new CAuthentication is built, and ConvertItem receives Nothing as dest so that
				' it creates the CAuthSetting itself.
				DataDatatoV74.Authentication = New DataObjectV74.Device.CAuthentication
				With DataDatatoV74.Authentication
					'■認証情報
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

					'情報集計管理
					If _DeviceData.Authentication.UserCollection IsNot Nothing Then
						' User conversion gets both the target-model option and the monochrome
						' flag, while track conversion below gets only the monochrome flag.
						.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
					End If
					If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
						.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
					End If

				End With
			End If
		End Function

	End Class


	Namespace Common
		''' <summary>
		''' 共通データ変換
		''' </summary>
		''' <remarks></remarks>
		Public Class CCommon

			''' <summary>
			''' 値変換を行う
			''' </summary>
			''' <param name="objEditFlag">変換元情報</param>
			''' <returns>変換後情報</returns>
			''' <remarks></remarks>
			Public Overloads Shared Function GetEditFlag(objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
				' V5.2.1 values are mapped as follows: 1 becomes Appended, 2 becomes Edited, and 0
				' and 3 to 6 become Registered. Any other value matches no Case, so the function
				' returns the enum's zero value.
				Select Case objEditFlag

					Case 1
						GetEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
					Case 0
						GetEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
					Case 2
						GetEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edited
					Case 3
						GetEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
					Case 4
						GetEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
					Case 5
						GetEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
					Case 6
						GetEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered


				End Select

			End Function

			'TSSのデータのみを変換する用処理　V74以降には存在しない属性なので新情報からフォーマットだけ同じにして出す
			''' <summary>
			''' FunctionLimitのモノクロの時の許容されてる値か確認して OK Everything none:Off にする
			''' </summary>
			''' <param name="source">設定値</param>
			''' <returns>変換結果</returns>
			Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

				' Nothing gives an empty string rather than "Off".
				If source Is Nothing Then Return ""

				' "BlackOnly" is widened to "All", "All" and "Off" pass through unchanged, and
				' every other string becomes "Off", so the result is always one of three values
				' for non-Nothing input.
				Select Case source
					Case "All"
						Return source
					Case "BlackOnly"
						Return "All"
					Case "Off"
						Return source
					Case Else
						Return "Off"
				End Select

			End Function

		End Class
	End Namespace

	Namespace UserAuth
		''' <summary>
		''' Converts user authentication settings; ConvertList is its per-entry helper for the
		''' domain list.
		''' </summary>
		Public Class CAuthSetting

			''' <summary>
			''' ユーザー認証設定の変換
			''' </summary>
			''' <param name="source">元データ</param>
			''' <param name="dest">先データ</param>
			''' <returns></returns>
			''' <remarks></remarks>
			Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting) As DataObjectV74.Device.UserAuth.CAuthSetting
				' i is the loop counter for the Active Directory domain list.
				Dim i As Integer = 0
				'コピー先オブジェクト
				If dest Is Nothing Then
					' The same create-if-Nothing rule applies: dest is ByRef, and the object is
					' both written back and returned.
					dest = New DataObjectV74.Device.UserAuth.CAuthSetting()
				End If
				With dest
					' CommonMode, AuthMode, TrackMode and PublicUserSetting are not recreated;
					' their values are written into the sub-objects dest already holds.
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
							.ServerType = source.AuthMode.ServerSetting.ServerType
							.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
							.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
							.NdsTree = source.AuthMode.ServerSetting.NdsTree
							.NdsContext = source.AuthMode.ServerSetting.NdsContext
							.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
							.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
							' The domain list is always replaced by a new one, and each source
							' entry is converted by ConvertList and appended in the same order.
							.ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
							'ブートドメイン情報のコレクション数分ループ
							For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
								.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
							Next

							'機能限定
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
								'モノクロ追加フィールド3.0モノクロ=無効 並行対応
								If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
									' For the server setting, each V7.4 string field depends only
									' on its boolean: True gives "All" and False gives "Off", so
									' "BlackOnly" is never produced here.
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

							End With

						End With

					End With
					.TrackMode.TrackType = source.TrackMode.TrackType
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
						' ColorSend.IsSend is copied here and also decides the colour level for
						' EnableScan2 and EnableFaxSend2 below.
						.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

						With .FunctionLimit
							.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
							.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput

							.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

							' For print, print send and copy, the level comes from the colour and
							' black-and-white print flags. An enabled function with colour print
							' on gives "All"; with colour off and black-and-white on it gives
							' "BlackOnly". For example, IsEnablePrint True, ColorPrint.IsPrint
							' False and BwPrint.IsPrint True give "BlackOnly". If both print flags
							' are False, nothing is assigned and the field keeps its prior value.
							If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
								'Print有効 
								If source.PublicUserSetting.ColorPrint.IsPrint Then
									'カラープリント有効
									.EnablePrint2 = "All"
								ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
									'カラーPがOff　モノクロPrintあり→BlackOnly
									.EnablePrint2 = "BlackOnly"
								End If
							Else
								.EnablePrint2 = "Off"
							End If

							' Print send uses the same three-way rule as print.
							If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
								'Printsend有効 
								If source.PublicUserSetting.ColorPrint.IsPrint Then
									'カラープリント有効
									.EnablePrintSend2 = "All"
								ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
									'カラーPがOff　モノクロPrintあり→BlackOnly
									.EnablePrintSend2 = "BlackOnly"
								End If
							Else
								.EnablePrintSend2 = "Off"
							End If

							' Scan and fax send depend only on ColorSend.IsSend. An enabled
							' function is always assigned "All" or "BlackOnly", and never left
							' unassigned.
							If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
								'スキャン有効 
								If source.PublicUserSetting.ColorSend.IsSend Then
									'カラースキャン有効
									.EnableScan2 = "All"
								Else
									'常にモノクロ
									.EnableScan2 = "BlackOnly"
								End If
							Else
								'スキャン無効
								.EnableScan2 = "Off"
							End If

							' Copy follows the print-flag rule, so it too stays unassigned when
							' both print flags are False.
							If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
								'Copy有効 
								If source.PublicUserSetting.ColorPrint.IsPrint Then
									'カラープリント有効
									.EnableCopy2 = "All"
								ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
									'カラーPがOff　モノクロPrintあり→BlackOnly
									.EnableCopy2 = "BlackOnly"
								End If
							Else
								.EnableCopy2 = "Off"
							End If

							' Fax send uses the same rule as scan: colour send on gives "All",
							' otherwise "BlackOnly".
							If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
								'FaxSend有効 
								If source.PublicUserSetting.ColorSend.IsSend Then
									'カラー送信有効
									.EnableFaxSend2 = "All"
								Else
									'常にモノクロ
									.EnableFaxSend2 = "BlackOnly"
								End If
							Else
								.EnableFaxSend2 = "Off"
							End If

						End With
					End With
				End With

				' The object returned is the same one now held in the caller's dest variable.
				Return dest

			End Function
			''' <summary>
			''' ブートドメイン情報コレクションの個別変換
			''' </summary>
			''' <param name="source"></param>
			''' <returns></returns>
			''' <remarks></remarks>
			Public Shared Function ConvertList(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

				' A new V7.4 entry is created on every call, copying Index, Entry and
				' ActiveDirectoryDomain unchanged.
				Return New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With
						{
								.Index = source.Index,
								.Entry = source.Entry,
								.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						}

			End Function
		End Class

	End Namespace

End Namespace
