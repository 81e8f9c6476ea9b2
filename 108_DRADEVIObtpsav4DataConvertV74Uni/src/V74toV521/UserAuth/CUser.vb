' Converts V74 user-authentication data into V521 objects. CreateCollection builds a new V521
' collection with one converted entry per source item. MoveCollection instead writes into existing
' destination entries flagged Appended or Modified, pairing them in order with source entries
' flagged Appended, Registered or Modified. ConvertItem does the per-user work: it hands the
' settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Every method is Shared and keeps no state, and the CAppOption argument is
' only passed down to the print-related function-limit conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V74toV521.UserAuth
	''' <summary>
	''' ユーザー認証のデータコンバートを行うクラスです。
	''' </summary>
	Public Class CUser
		''' <summary>
		''' 指定された認証情報を取得するコレクションのデータをV521に合わせて変換します。
		''' </summary>
		''' <param name="sourceList">変換元のV74. CUserInfoCollection クラスのインスタンス。</param>
		''' <returns>変換した V521. CUserInfoCollection クラスのインスタンス。</returns>
		Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection
			Dim destList As CUserInfoCollection = New CUserInfoCollection()
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList
				' Passing Nothing as dest makes ConvertItem allocate a new V521 entry, so the
				' result shares no objects with any earlier collection and keeps the source order.
				destList.Add(ConvertItem(item, Nothing, oAppOption))
			Next
			Return destList
		End Function

		''' <summary>
		''' 既存のコレクションに新しい情報の更新を行います。
		''' </summary>
		''' <param name="sourceList">更新したい情報を持っている V74. CUserInfoCollection クラスのインスタンス。</param>
		''' <param name="destList">更新される先の V521. CUserInfoCollection クラスのインスタンス。</param>
		''' <param name="intStartIndex">更新するデータのコレクション内での開始位置。</param>
		''' <returns>更新した情報の数。</returns>
		Public Shared Function MoveCollection(
					ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
					, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection _
					, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

			' Holds the destList positions, from intStartIndex onward, whose EditFlag is Appended
			' or Modified; these are the only entries MoveCollection overwrites.
			Dim aNewIndex() As Integer = Nothing
			Dim i As Integer = 0
			Dim intUpdatedCount As Integer = 0
			With destList
				' Nothing is written and 0 is returned when intStartIndex is past the last index.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
								' The array grows by one slot per match, and intUpdatedCount
								' always equals its length after each match.
								ReDim Preserve aNewIndex(intUpdatedCount)
								aNewIndex(intUpdatedCount) = i
								intUpdatedCount += 1
						End Select
					Next
					If intUpdatedCount > 0 Then
						' The counter is reused, now counting destination entries actually
						' overwritten rather than candidates found.
						intUpdatedCount = 0
						For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList
							Select Case item.EditFlag
								' Registered source items qualify even though Registered
								' destination entries do not. The nth qualifying source item goes
								' into the nth collected destination index. For example, with
								' intStartIndex 2 and flags at 2..5 of Registered, Appended,
								' Modified, Registered, aNewIndex is {3, 4}. Three qualifying
								' source items then fill dest(3) and dest(4), the third stops the
								' loop, and 2 is returned.
								Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
									' Stops once every collected destination slot is filled, so
									' extra source items are ignored.
									If intUpdatedCount >= aNewIndex.Length Then Exit For
									' Fills the existing destination object in place, so the
									' return value is not needed.
									ConvertItem(item, destList(aNewIndex(intUpdatedCount)), oAppOption)
									intUpdatedCount += 1
							End Select
						Next
					End If
				End If
			End With
			' Returns 0 when no destination entry at or after intStartIndex is flagged Appended or
			' Modified.
			Return intUpdatedCount
		End Function

		''' <summary>
		''' v74のユーザー認証情報を 521 形式のデータコンバート行います。
		''' </summary>
		''' <param name="source">変換元のv74. CUserInfo クラスのインスタンス。</param>
		''' <param name="dest">変換先のv521. CUserInfo クラスのインスタンス。Nothing の場合は新しいインスタンスの作成と戻り値として返します。</param>
		''' <returns>変換した v521. CUserInfo クラスのインスタンス。</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, oAppOption As CAppOption) As CUserInfo

			' A Nothing source produces Nothing and leaves any given dest untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New CUserInfo
			End If
			With dest
				' Nothing is passed as dest, so AuthUserSetting is always replaced by a freshly
				' built object. Settings already held by an existing dest do not survive.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				If Not source.UserAuthData Is Nothing Then
					With dest.UserAuthData
						' Authentication data is copied only for the "CardAuth" method; any other
						' method leaves dest.UserAuthData as it was.
						Select Case source.UserAuthData.DeviceAuthMethod
							Case "CardAuth"
								.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
								.AuthNo = source.UserAuthData.AuthNo
								.AuthDataSize = source.UserAuthData.AuthDataSize
								.AuthData = source.UserAuthData.AuthData
								.CardType = source.UserAuthData.CardType
								' This must come after the AuthUserSetting rebuild above; done
								' earlier, the card data would be lost when that object is
								' replaced.
								dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End Select
					End With
				End If
				If Not source.AuthCounter Is Nothing Then

					' The whole counter object is rebuilt, so no counter entries from a previous
					' dest remain.
					dest.AuthCounter = New CAuthCounter
					With dest.AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						'トータルカウンターのコピー
						Dim i As Integer = 0
						.TotalCounterList = New CTypeCounterCollection
						' Each list is converted element by element into new V521 entries, keeping
						' the source order; an empty source list yields an empty list.
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next
						'コピーカウンターのコピー
						.CopyCounterList = New CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next
						'プリントカウンター
						.PrintCounterList = New CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next
						'スキャン＆FAXカウンター
						.ScanFaxCounterList = New CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next
						'トータル用紙サイズカウンター
						.TotalSizeCounterList = New CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With


				End If

				' The refer level is copied here rather than in ConvertAuthUserSetting, onto the
				' setting object just built at the top of this method.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim objCUserReferLicenceGroup As CUserReferLicenceGroup
					' Twenty group entries numbered "1" through "20" are appended with their other
					' fields left at defaults. Group data from the source is not read.
					For i As Integer = 1 To 20
						objCUserReferLicenceGroup = New CUserReferLicenceGroup
						objCUserReferLicenceGroup.ReferGroupNo = i.ToString
						.ReferGroupList.Add(objCUserReferLicenceGroup)
					Next
				End With

				' The V74 edit flag is mapped to its V521 value by CCommon, so the EditFlag checks
				' in MoveCollection see V521 values.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

		''' <summary>
		''' v74のユーザー情報を 521 形式のデータコンバート行います。
		''' </summary>
		''' <param name="source">変換元のV74. CAuthUserSetting クラスのインスタンス。</param>
		''' <param name="dest">変換先のV521. CAuthUserSetting クラスのインスタンス。Nothing の場合は新しいインスタンスの作成と戻り値として返します。</param>
		''' <returns>変換した v521. CAuthUserSetting クラスのインスタンス。</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As CAppOption) As CAuthUserSetting

			' dest is ByRef, so a newly allocated object reaches the caller both through the
			' argument and as the return value. source is dereferenced without a check and must
			' not be Nothing.
			If dest Is Nothing Then
				dest = New CAuthUserSetting
			End If

			With dest
				.AuthNo = source.AuthNo
				.UserType = source.UserType
				.Address = source.Address
				.UserName = source.UserName
				.OverWritePassword = source.OverWritePassword
				.Password = source.Password
				.TargetTrackType = source.TargetTrackType
				.TrackID = source.TrackID
				.TrackName = source.TrackName
				.IconID = source.IconID

				'アカウント停止の設定
				.AccountStop = source.AccountStop

				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'BWプリント
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				'フルカラープリント
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				'カラー送信設定
				.ColorSend.IsSend = source.ColorSend.IsSend

				'機能制限
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					' The three print-related second-level limits go through CCommon with the
					' application option. The scan and fax ones just below are copied unchanged.
					.EnableCopy2 = V74toV521.Common.CCommon.ConvertFunctionLimitV74toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
					.EnablePrint2 = V74toV521.Common.CCommon.ConvertFunctionLimitV74toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
					.EnablePrintSend2 = V74toV521.Common.CCommon.ConvertFunctionLimitV74toV521forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				'ボックスNo.制限設定
				With .BoxNumberLimit
					' Both pairs of switch and limit fields are copied as they are, with no check
					' that they agree.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With
			Return dest

		End Function

		''' <summary>
		''' Copies the counter type and count into dest, allocating a new CTypeCounter when dest is
		''' Nothing; ByRef lets the caller see that new object.
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			If dest Is Nothing Then
				dest = New CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Works like ConvertTypeCounter, but carries a paper size code instead of a counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			If dest Is Nothing Then
				dest = New CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function


	End Class
End Namespace
