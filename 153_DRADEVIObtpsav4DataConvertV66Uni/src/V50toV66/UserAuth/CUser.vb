' Converts user-authentication data from the V50 data objects to the V66 data objects.
' CreateCollection builds a new V66 collection by passing each V50 user through ConvertItem.
' MoveCollection instead writes converted V50 users into existing V66 entries at or after a start
' index that are flagged Appended or Modified. ConvertItem converts one user, handing the settings
' block to ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' The monochrome flag is passed down to ConvertAuthUserSetting, where it decides how colour-mode
' limits are copied.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.Common

Namespace V50toV66.UserAuth
	Public Class CUser
		''' <summary>
		''' CollectionからCollectionへ変換
		''' </summary>
		''' <param name="sourceList">変換元</param>
		Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
												ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
												ByVal IsMonochrome As Boolean) _
			As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
			' Users are added in the source's enumeration order, and an empty source gives an
			' empty collection. Nothing is passed as the target, so ConvertItem makes a new V66
			' object for every user.
			Dim destList As New v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

			For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
				'コレクション内の全てのﾌﾟﾛﾊﾟﾃｨをｺﾋﾟｰ
				destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
			Next

			Return destList
		End Function

		''' <summary>
		''' CollectionからCollectionへ移動
		''' </summary>
		''' <param name="sourceList">移動元</param>
		''' <returns>処理件数</returns>
		''' <remarks>Collectionの場合ｺﾋﾟｰするのではなく移動になるので呼び出し元に戻す必要あり</remarks>
		Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
											  ByRef destList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
											  ByVal intStartIndex As Integer, _
											  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
											  ByVal IsMonochrome As Boolean) _
			As Integer
			Dim intIndex As Integer
			Dim intCount As Integer
			' Holds the destList indexes of the entries that will be overwritten, in ascending
			' order; it grows by one slot for each match.
			Dim intMovePointList() As Integer = Nothing

			intCount = 0
			Dim intSourceIndex As Integer = 0
			' If intStartIndex is past the last element (for example start 5 with Count 5),
			' nothing is scanned or converted and 0 is returned.
			With destList
				'StartIndexが先頭の要素数より前であること(StartIndexから要素が追加されている)
				If intStartIndex <= .Count - 1 Then
					'StartIndexより後ろで変更（追加・更新）されているものをカウントし添え字を格納
					For intIndex = intStartIndex To .Count - 1
						' Only Appended or Modified entries become write targets; every other flag
						' skips the entry through Continue For.
						Select Case .Item(intIndex).EditFlag
							Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
								'追加
							Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
								'更新
							Case Else
								'何もしない
								Continue For
						End Select

						' ReDim Preserve keeps the indexes already stored. For example, with start
						' 2, Count 5 and flags Appended, unchanged, Modified at indexes 2 to 4,
						' the list becomes {2,4} and intCount becomes 2.
						ReDim Preserve intMovePointList(intCount)
						intMovePointList(intCount) = intIndex
						intCount += 1
					Next

					If intCount > 0 Then
						For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList

							' Source users flagged Appended, Deleted or Modified are paired, in
							' order, with the recorded target indexes. Unflagged source users are
							' skipped and do not use up a slot.
							Select Case sourceItem.EditFlag
								Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
									v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, _
									v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

									'旧コレクション内の全てのﾌﾟﾛﾊﾟﾃｨをｺﾋﾟｰ
									If intSourceIndex >= intCount Then Exit For
									' The existing V66 object is passed as the target, so
									' ConvertItem overwrites it in place and the change shows in
									' destList. The return value is not needed.
									ConvertItem(sourceItem, .Item(intMovePointList(intSourceIndex)), oAppOption, IsMonochrome)
									intSourceIndex += 1

							End Select

						Next

					End If
				End If
			End With

			' The count of entries written, at most intCount. With 2 slots and 3 flagged source
			' users the loop stops after 2 and returns 2. With 3 slots and 1 flagged source user
			' it returns 1, and the other targets keep their data.
			Return intSourceIndex

		End Function

		''' <param name="dest">戻り値(参照渡し可,Nothingは新たにインスタンス)</param>
		''' <returns>
		''' CUser
		''' </returns>
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CUserInfo, _
										   ByVal dest As v4.DataObjectV66.Device.UserAuth.CUserInfo, _
										   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
										   ByVal IsMonochrome As Boolean) _
										   As v4.DataObjectV66.Device.UserAuth.CUserInfo

			' A missing source returns Nothing and leaves any given target untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			' A supplied target has its fields overwritten in place rather than being replaced;
			' MoveCollection depends on this.
			If dest Is Nothing Then
				dest = New v4.DataObjectV66.Device.UserAuth.CUserInfo
			End If

			Dim intIndex As Integer
			Dim iCount As Integer
			Dim userReferLicenceGroup As v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

			With dest
				' Nothing is passed, so the target always gets a new AuthUserSetting, and its
				' earlier settings object is dropped. The ReferLicence steps below write into this
				' new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

				If source.UserAuthData IsNot Nothing Then
					' The target's existing UserAuthData object is written to; it is not created
					' here. Only card authentication is copied, and any other method leaves the
					' target's UserAuthData as it was.
					With .UserAuthData
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This must follow the settings conversion above, which does not copy
							' CardAuthData into the new settings object.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If source.AuthCounter IsNot Nothing Then
					' When the source has no counter, the target's AuthCounter is left unchanged.
					.AuthCounter = New v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter

					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						intIndex = 0
						' Each counter list is rebuilt from scratch, in source order, with one new
						' V66 counter for each V50 counter.
						.TotalCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
						Next

						.CopyCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
						Next

						.PrintCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
						Next

						.ScanFaxCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
						Next

						' Size counters go through ConvertSizeCounter; the type counter lists
						' above go through ConvertTypeCounter.
						.TotalSizeCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
						Next

					End With
				End If

				'制限ライセンス グループレベル設定
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' The refer-level values are copied here because ConvertAuthUserSetting does
					' not copy ReferLicence.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				'【ユーザー認証】・【ローカル認証】対応　グループ設定は1～20まで
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					'1～20までのグループ設定オブジェクトを作成
					For iCount = 1 To 20
						'制限ライセンス グループ設定
						userReferLicenceGroup = New v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
						' Group numbers are the strings "1" to "20". They are appended to
						' ReferGroupList of the new settings object. No group values are taken
						' from the source, so each group keeps only its number.
						userReferLicenceGroup.ReferGroupNo = iCount.ToString
						.ReferGroupList.Add(userReferLicenceGroup)
					Next
				End With

				' The V50 edit flag is translated to the V66 enumeration through
				' CCommon.GetEditFlag.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

		''' <param name="source">変換元</param>
		''' <param name="dest">戻り値(参照渡し可,Nothingは新たにインスタンス)</param>
		''' <returns>
		''' CAuthUserSetting
		''' </returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
													  ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
													  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
													  ByVal IsMonochrome As Boolean _
													  ) As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef, so an instance created here also reaches the caller's variable.
			If dest Is Nothing Then
				dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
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
				.AccountStop = source.AccountStop

				' SynchronizedTrack is derived from the copied TrackName. "Sales" gives "On",
				' while Nothing or an empty string gives "Off".
				If Not String.IsNullOrEmpty(.TrackName) Then
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If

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
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead             '機能制限 USBからの読込 / Read from USB
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser '機能制限 Webブラウザ / WebBrowser
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
					'V40から変更点
					'単色、２色、フルカラー
					'単色はフルカラーから移行
					Select Case IsMonochrome
						' On colour devices the three colour-mode limits are copied unchanged.
						Case False
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						' On monochrome devices "BlackOnly" becomes "All", and any other value is
						' copied as is. For example, EnableCopy2 "BlackOnly" gives "All" here but
						' stays "BlackOnly" when IsMonochrome is False.
						Case True
							If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
								.EnableCopy2 = "All"
							Else
								.EnableCopy2 = source.FunctionLimit.EnableCopy2
							End If
							If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
								.EnablePrint2 = "All"
							Else
								.EnablePrint2 = source.FunctionLimit.EnablePrint2
							End If
							If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
								.EnablePrintSend2 = "All"
							Else
								.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
							End If
					End Select
					' Scan and fax modes are copied the same way whatever the value of
					' IsMonochrome.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				' Each limit group is copied value by value into the sub-object that the target
				' already holds.
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'カラー送信
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				'BOX番号制限
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' カウンタ読込
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">戻り値(参照渡し可,Nothingは新たにインスタンス)</param>
		''' <returns>カウンタ読込情報</returns>
		''' <remarks>カウンタ読込情報を返す</remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
		 As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
			' dest is ByRef, so a new instance also reaches the caller's variable. Only the type
			' and count are carried over.
			If dest Is Nothing Then
				dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' サイズ別カウンタ読込
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">戻り値(参照渡し可,Nothingは新たにインスタンス)</param>
		''' <returns>サイズ情報</returns>
		''' <remarks>サイズ情報を返す</remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
		 As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
			' Works the same way as ConvertTypeCounter, but carries the paper size code and count.
			If dest Is Nothing Then
				dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function
	End Class
End Namespace
