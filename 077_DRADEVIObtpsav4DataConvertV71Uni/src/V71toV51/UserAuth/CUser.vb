Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV51.UserAuth
	''' <summary>
	''' UserAuthFunction Class
	''' </summary>
	Public Class CUser

		''' <summary>
		''' Create collection
		''' </summary>
		''' <param name="sourceList">[in]The source collection to create new collection</param>
		''' <param name="oAppOption">[in]Kind of product define selected on Option Dialog</param>
		''' <returns>A converted collection</returns>
		Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
			Dim destList As New v4.DataObjectV51.Device.UserAuth.CUserInfoCollection

			' Every item is converted whatever its EditFlag. A Nothing item adds Nothing to the
			' list, and sourceList itself must not be Nothing.
			For Each sourceItem As v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next
			Return destList
		End Function

		''' <summary>
		''' 按客户要求转换数据-只转换状态不是ADD的数据到目的集合的相应位置，状态是ADD的原目的集合中的数据当恢复默认处理
		''' Convert Data - only DEL and EDIT objects in source collection to dest collection. 
		''' </summary>
		''' <param name="sourceList">ソースオブジェクト/Source object</param>
		''' <param name="destList">出力先オブジェクト/Destination object</param>
		''' <param name="intStartIndex">出力先のリストを更新を始めるインデックス/Begin index in destination list to update</param>
		''' <param name="oAppOption">製品選択/Kind of product define selected on option dialog</param>
		''' <returns>対象コレクションのインデックス/destination item index</returns>
		Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
			'Copy DEL and EDIT Item to dest list
			Dim i As Integer
			Dim n As Integer = 0
			Dim intAryCount As Integer = 0
			Dim intAry() As Integer = Nothing
			With destList
				' Nothing is done unless at least one destination item lies at or after
				' intStartIndex. With Count = 5, a start of 4 scans item 4, while a start
				' of 5 returns 0.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						' Only existing EDIT or DEL entries are reused as targets; other
						' destination entries stay untouched.
						Select Case .Item(i).EditFlag
							Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
								ReDim Preserve intAry(n)
								intAry(n) = i
								n = n + 1
						End Select
					Next

					'Copy Add/Edit Item
					If n > 0 Then
						For Each sourceItem As v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
							Select Case sourceItem.EditFlag
								' Source items with any other flag are skipped and use up no
								' destination slot.
								Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Source and destination are paired by position, not by
									' AuthNo: the Nth flagged source item overwrites the Nth EDIT
									' or DEL slot found from intStartIndex. Flagged source
									' items beyond the slots found are not written.
									If intAryCount >= n Then Exit For
									ConvertItem(sourceItem, .Item(intAry(intAryCount)), oAppOption)
									intAryCount = intAryCount + 1
							End Select
						Next
					End If
				End If
			End With
			' This is the number of destination items overwritten, which equals the number of
			' flagged source items converted.
			Return intAryCount
		End Function

		''' <summary>
		''' 按客户要求转换数据-包含了增删改的所有Flag的转换 
		''' Convert v6.9 object to v5.1 object with using the dest parameter as result obj, the original result obj will be overwritten.
		''' </summary>
		''' <param name="source">[in].NET Object created depend on v.6.9 spec</param>
		''' <param name="dest">[in].NET Object created depend on v.5.1 spec</param>
		''' <param name="oAppOption">[in]Kind of product define selected on Option Dialog</param>
		''' <returns>[Success]dest object, [Fail]nothing</returns>
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.UserAuth.CUserInfo,
										   ByVal dest As v4.DataObjectV51.Device.UserAuth.CUserInfo,
										   ByVal oAppOption As CAppOption
										  ) As v4.DataObjectV51.Device.UserAuth.CUserInfo
			'Check if source is nothing
			If source Is Nothing Then
				' Callers that add this result to a list get a Nothing entry.
				Return Nothing
			End If

			'Create object if necessary
			If dest Is Nothing Then
				dest = New v4.DataObjectV51.Device.UserAuth.CUserInfo
			End If

			With dest
				'AuthUserSetting
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				'UserAuthData
				If source.UserAuthData IsNot Nothing Then
					' This writes into the UserAuthData already held by dest, which must not be
					' Nothing.
					With .UserAuthData
						' The comparison is against a fixed string. Any other method leaves
						' dest.UserAuthData as it was, so an existing dest keeps its old values.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							'そのまま値を設定し、CardAuthDataに編集変更を加えない処理をする
							'DeviceAuthMethod
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							'AuthNo
							.AuthNo = source.UserAuthData.AuthNo
							'AuthDataSize
							.AuthDataSize = source.UserAuthData.AuthDataSize
							'AuthData
							.AuthData = source.UserAuthData.AuthData
							'CardType
							.CardType = source.UserAuthData.CardType
							' This must come after the AuthUserSetting conversion above, which
							' replaces dest.AuthUserSetting with a new object; set earlier, the
							' card data would be lost. It is copied only for card-authenticated
							' users.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						Else
							'何もしない
						End If
					End With
				End If

				'AuthCounter
				If source.AuthCounter IsNot Nothing Then
					' Counters are rebuilt from scratch on every call. Any existing counter lists
					' on dest are discarded, not merged.
					.AuthCounter = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						Dim i, j, k, l, m As Integer
						'AuthNo
						.AuthNo = source.AuthCounter.AuthNo
						'UserType
						.UserType = source.AuthCounter.UserType
						'TotalCounterList
						.TotalCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next
						'CopyCounterList
						.CopyCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
						For j = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing))
						Next
						'PrintCounterList
						.PrintCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
						For k = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(k), Nothing))
						Next
						'ScanFaxCounterList
						.ScanFaxCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
						For l = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(l), Nothing))
						Next
						'TotalSizeCounterList
						.TotalSizeCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection
						For m = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(m), Nothing))
						Next
					End With
				End If

				'.AuthUserSetting.ReferLicence.ReferLevelSetting
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim intIndex As Integer

					' This appends groups "1" to "20" to the new setting's list, holding only
					' their numbers; no group data is read from the source.
					For intIndex = 1 To 20
						Dim objGroup As New v4.DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
						objGroup.ReferGroupNo = intIndex.ToString()
						.ReferGroupList.Add(objGroup)
					Next
				End With

				'EditFlag
				.EditFlag = v4.DataConvertV71.UnityToUnity.V71toV51.Common.CCommon.GetEditFlag(source.EditFlag)
				'IsExecuteCounterClear
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' Convert v6.9 object to v5.1 object with using the dest parameter as result obj, the original result obj will be overwritten.
		''' </summary>
		''' <param name="source">[in].NET Object created depend on v.6.9 spec</param>
		''' <param name="dest">[out].NET Object created depend on v.5.1 spec</param>
		''' <param name="oAppOption">[in]Kind of product define selected on Option Dialog</param>
		''' <returns>[Success]dest object, [Fail]nothing</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting,
													  ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting,
													  ByVal oAppOption As CAppOption
													 ) As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting
			'Create object if necessary
			If dest Is Nothing Then
				' Because dest is ByRef, the caller's variable also receives the new object.
				dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting
			End If

			With dest
				' The source and all its sub-objects (TotalPrint, BwPrint, ColorPrint, ColorSend,
				' FunctionLimit, BoxNumberLimit) are read without checks and must not be Nothing.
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
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					' These three print-related limits depend on the product selected in
					' oAppOption. EnableScan2 and EnableFaxSend2 below are copied unchanged.
					.EnableCopy2 = v4.DataConvertV71.UnityToUnity.V71toV51.Common.CCommon.ConvertFunctionLimitV71toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
					.EnablePrint2 = v4.DataConvertV71.UnityToUnity.V71toV51.Common.CCommon.ConvertFunctionLimitV71toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
					.EnablePrintSend2 = v4.DataConvertV71.UnityToUnity.V71toV51.Common.CCommon.ConvertFunctionLimitV71toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				'当v6.9的ColorSenPrintLimit参数如下时,v5.1的所对应参数的设置如下（为了避免ColorPrint有限制,所以始终始终设置PrintColor为可）
				'6.9.IsSend = bOff and IsLimitOn = or Nothing and PrintLimit = 0 ===> 5.1.IsSend = bOff and IsPrint = bOn
				'6.9.IsSend = bOn and IsLimitOn = b* and PrintLimit = * ===> 5.1.IsSend = bOn and IsPrint = bOn
				'*: means nothing special
				.ColorSend.IsSend = True '目前v6.9仕样中ColorSend的Send放到log中，UI是没有，所以都为True
				' These overwrite the IsSend and IsPrint values copied above, so they must stay
				' after those blocks. The result is always True whatever the source held, and only
				' the page limits restrict printing.
				.ColorPrint.IsPrint = True 'v6.9没有ColorPrint功能，默认始终可打印，v5.1中根据打印页数限制打印
				.BwPrint.IsPrint = True ' v6.9没有BwPrrint功能，默认始终可打印，v5.1中根据打印页数限制打印

				'BoxNumberLimit 3.0固有机能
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
		''' Convert to v51 object from v69
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter,
												  ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
												 ) As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
			'Create object if necessary
			If dest Is Nothing Then
				dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' ConvertSizeCounter
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter,
												  ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
												 ) As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
			'Create object if necessary
			If dest Is Nothing Then
				dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
