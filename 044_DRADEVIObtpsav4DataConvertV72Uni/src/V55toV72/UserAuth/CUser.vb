' Converts user authentication account records from the V55 device data objects into their V72
' counterparts. CreateCollection builds a new V72 collection. MoveCollection instead writes
' converted source items into existing V72 entries whose edit flag marks them as writable slots.
' Both hand each item to ConvertItem, which builds one V72 record by calling
' ConvertAuthUserSetting for the settings block and ConvertTypeCounter or ConvertSizeCounter for
' each counter entry. IsMonochrome and oAppOption are passed down from the collection methods to
' the settings conversion, where IsMonochrome rewrites black-only function limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V55toV72.Common

Namespace V55toV72.UserAuth
	''' <summary>
	''' All members are Shared and the class holds no state besides a constant, so each conversion
	''' depends only on its arguments.
	''' </summary>
	Public Class CUser

		''' <summary>
		''' コピーメソッド(コレクションの生成 + 値のコピー)
		''' </summary>
		''' <param name="sourceList">コピー元(Source)の認証(アカウント)情報コレクション</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

			' Nothing is passed as the destination, so each source item gets a new V72 record.
			' Output order follows source order, and an empty source yields an empty collection. A
			' Nothing source item is added as a Nothing entry, because ConvertItem returns Nothing
			' for it.
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

			For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(targetItem, Nothing, oAppOption, IsMonochrome))
			Next

			Return destList
		End Function

		''' <summary>
		''' コピーメソッド(既存のコレクションに追加する) 
		''' </summary>
		''' <param name="sourceList">コピー元(Source)の認証情報コレクション</param>
		''' <param name="destList">コピー先(Dest)の認証情報コレクション(参照渡し)</param>
		''' <param name="intStartIndex">コピー先(Dest)のコピー開始位置(Index)</param>
		''' <returns>コピーした数を返す</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

			' Holds the indices of destList entries that may be overwritten, grown by one with
			' ReDim Preserve per hit. It stays Nothing when no slot is found, which is why
			' intArrCopyIndexLength is tested later instead of the array.
			Dim arrCopyIndex As Integer() = Nothing
			Dim intArrCopyIndexLength As Integer = 0
			Dim intSourceListCounter As Integer = 0

			' A start index at or past the end of destList skips all work and returns 0.
			If (intStartIndex < destList.Count) Then
				For loopIndex As Integer = intStartIndex To destList.Count - 1
					' Only entries flagged Appended or Deleted in V72 terms, from intStartIndex to
					' the end, are collected as writable slots; entries with any other flag keep
					' their content.
					Select Case destList(loopIndex).EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
							 DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted

							ReDim Preserve arrCopyIndex(intArrCopyIndexLength)
							arrCopyIndex(intArrCopyIndexLength) = loopIndex
							intArrCopyIndexLength += 1
					End Select
				Next

				If (intArrCopyIndexLength > 0) Then
					' Example: slots are collected at indices 1 and 3, and the source flags are
					' Registered, another flag, Modified, Deleted. The first and third source
					' items overwrite entries 1 and 3, the Deleted item ends the loop, and 2 is
					' returned.
					For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo In sourceList
						Select Case targetItem.EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
								 DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
								 DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted

								' Source items flagged None, Update or Delete fill the collected
								' slots one by one in list order; items with other flags take no
								' slot. Once every collected slot is filled, the remaining items
								' are not moved.
								If intSourceListCounter >= intArrCopyIndexLength Then Exit For
								' The existing destination entry is passed in, so ConvertItem
								' overwrites that object's fields in place instead of creating a
								' new one. Its return value is therefore not needed here.
								ConvertItem(targetItem, destList(arrCopyIndex(intSourceListCounter)), oAppOption, IsMonochrome)
								intSourceListCounter += 1
							Case Else
								'何もしない。
						End Select
					Next
				End If
			End If

			' The count of overwritten slots, never more than the number collected. It is 0 when
			' no slot or no matching source item exists.
			Return intSourceListCounter
		End Function

		''' <summary>
		''' コピーメソッド(parameter設定) 
		''' </summary>
		''' <param name="source">認証(アカウント)情報</param>
		''' <returns>コピー済みの認証(アカウント)情報</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo

			' A Nothing source returns Nothing without touching dest. Otherwise a missing dest is
			' created, which lets this method serve both a new record (CreateCollection) and an
			' existing one (MoveCollection).
			If source Is Nothing Then
				Return Nothing
			Else
				If dest Is Nothing Then
					dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo()
				End If
			End If

			With dest

				' Passing Nothing makes ConvertAuthUserSetting build a new settings object,
				' replacing any settings dest held before. This must run before the card branch
				' and the ReferLicence blocks below, which write into dest.AuthUserSetting.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

				If Not source.UserAuthData Is Nothing Then
					With .UserAuthData
						' Authentication data is carried over only when the method equals
						' "CardAuth"; for any other method the dest UserAuthData fields are left
						' as they were. The card data in the settings is copied only in this case
						' too.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							'認証方法が"CardAuth"の場合
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With

				End If

				' Without a source counter block, dest.AuthCounter is left unchanged. Otherwise a
				' new block replaces it and each of the five lists is rebuilt entry by entry in
				' source order. Each source list must be non-Nothing, since its Count is read.
				If Not source.AuthCounter Is Nothing Then
					'ParameterObjectSet情報
					.AuthCounter = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter()
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim intLoopIndex As Integer = 0

						.TotalCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoopIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoopIndex), Nothing))
						Next

						.CopyCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoopIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoopIndex), Nothing))
						Next

						.PrintCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoopIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoopIndex), Nothing))
						Next

						.ScanFaxCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoopIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoopIndex), Nothing))
						Next

						.TotalSizeCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
						For intLoopIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoopIndex), Nothing))
						Next
					End With
				End If

				'ReferLevelSettingをコピーする
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' Only the enable flag and the level are copied, into the settings object
					' created above.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				'ReferGroupSettingを準備する
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' This appends 20 groups numbered "1" to "20" with only ReferGroupNo set;
					' no group data is taken from the source.
					For lngIdx As Integer = 1 To CUser.ConstMaxReferLevelGroupCount
						Dim referLicenceGroup As New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup()
						referLicenceGroup.ReferGroupNo = lngIdx.ToString() '初期化110302

						' The 20 entries are appended after whatever ReferGroupList holds in the
						' settings object just created by ConvertAuthUserSetting; the list is not
						' cleared first.
						.ReferGroupList.Add(referLicenceGroup)
					Next
				End With
				' The V55 and V72 edit flags are separate enumeration types, so the value is
				' translated through CCommon.GetEditFlag.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function


		''' <summary>
		''' コピーメソッド(parameter設定) 
		''' </summary>
		''' <param name="source">認証(アカウント)各種設定</param>
		''' <param name="dest"></param>
		''' <returns>コピー済みの認証(アカウント)各種設定</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef, so a settings object created here is also stored in the caller's
			' variable. ConvertItem passes a literal Nothing, so it only uses the return value.
			If dest Is Nothing Then
				dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting()
			End If

			' The nested limit groups such as TotalPrint and BwPrint must already exist on both
			' objects; this method copies into them and never creates them.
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

				'//「印刷合計」制限
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'//「白黒で印刷」制限
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'//「カラーで印刷」制限
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'//「カラー送信」制限
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

					'Unity 5.2追加
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

					'Unity 5.4追加
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

					'Unity 5.9追加
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser


					' When IsMonochrome is True, a "BlackOnly" value for copy, print or print-send
					' becomes "All", and any other value passes through. For example, EnableCopy2
					' = "BlackOnly" gives "All" when IsMonochrome is True and stays "BlackOnly"
					' when it is False.
					If IsMonochrome = False Then

						'Unity5.3新規追加2012/01/13
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If

						If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If

						If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If

					End If

					'Unity6.0Alpha追加2012/8/21
					.EnableScan2 = source.FunctionLimit.EnableScan2
					' Like EnableScan2 just above, this limit is copied unchanged whatever
					' IsMonochrome is.
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

				End With

				'//ボックス保存数制限
				With .BoxNumberLimit
					' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
					' given, with no check that they agree.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With

			Return dest
		End Function

		''' <summary>
		'''ユーザロール登録数
		''' </summary>
		Private Const ConstMaxReferLevelGroupCount As Integer = 20

		''' <summary>
		''' コピーメソッド(parameter設定) 
		''' </summary>
		''' <param name="source">各種カウンター設定</param>
		''' <returns>コピー済みの各種カウンター設定</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

			' A Nothing dest gets a new counter, which the ByRef parameter also hands back to the
			' caller's variable. Only CounterType and Count are copied. A Nothing source raises
			' NullReferenceException at the first read.
			If dest Is Nothing Then
				dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		''' コピーメソッド(parameter設定) 
		''' </summary>
		''' <param name="source">カウンタ情報(サイズCounter)</param>
		''' <returns>コピー済みのカウンタ情報(サイズCounter)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

			' Same pattern as ConvertTypeCounter: dest is created when Nothing, and only SizeCode
			' and Count are copied.
			If dest Is Nothing Then
				dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
