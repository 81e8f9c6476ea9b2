' Converts user-authentication records from the V34 data objects into their V40 counterparts.
' CreateCollection builds a new V40 collection by passing every source item through ConvertItem.
' MoveCollection instead writes selected source items into existing appended or modified slots of
' a V40 collection. ConvertItem is the hub: it rebuilds the authentication settings through
' ConvertAuthUserSetting, copies the five counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and adds default reference groups. All members are shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV34
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataConvertV31

#Region " 定型文"
Namespace V34toV40.UserAuth

	''' <summary>
	''' CUser 変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

		#Region " Function(Public Static) "

		#Region "CreateCollection"
		''' <summary>コレクション作成</summary>
		''' <param name="sourceList">登録内容</param>
		''' <returns>コレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

			' A new collection is built on each call and the source is only read; an empty source
			' list gives an empty result.
			Dim rtn_objList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

			For Each layer As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
				' Passing Nothing as dest makes ConvertItem create a new V40 item, and the result
				' keeps the source order; a Nothing entry in the source comes back as Nothing and
				' is added as it is.
				rtn_objList.Add(ConvertItem(layer, Nothing))
			Next layer

			Return rtn_objList
		End Function
		#End Region


		''' <summary>
		''' Fills existing destination slots from the source instead of appending. For example, with
		''' five dest items, a start of 2 and flags Appended, Registered, Modified at indices 2 to
		''' 4, the slots are [2, 4]. Three Registered source items then fill dest(2) and dest(4),
		''' and the third is dropped, so the result is 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
																				   ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
																				   ByVal intStartIndex As Integer) As Integer

			Dim i As Integer
			' Holds the destination indices of the slots that may receive source data. It grows by
			' one element at a time with ReDim Preserve and stays Nothing when no slot is found.
			Dim intEditFlagItemList() As Integer = Nothing
			' Number of valid entries in intEditFlagItemList, and the index of the next free
			' element.
			Dim intEditFlagCnt As Integer = 0

			' Counts the source items written so far; it is also the index of the next slot to
			' fill and the returned value.
			Dim intMoveCount As Integer = 0

			With destList
				' A start past the last index skips all work and returns 0. The start must not be
				' negative, because Item(i) is read from it.
				If intStartIndex <= (.Count - 1) Then
					For i = intStartIndex To (.Count - 1)
						'登録内容を書き換える以外で編集される可能性のある項目の番号一覧を取得する(追加または更新)
						Select Case .Item(i).EditFlag
							' Only Appended and Modified slots are collected, in ascending index
							' order; items with any other flag are left untouched.
							Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
								ReDim Preserve intEditFlagItemList(intEditFlagCnt)
								intEditFlagItemList(intEditFlagCnt) = i
								intEditFlagCnt += 1
							Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve intEditFlagItemList(intEditFlagCnt)
								intEditFlagItemList(intEditFlagCnt) = i
								intEditFlagCnt += 1
						End Select
					Next i

					'登録内容を書き換える以外で編集される可能性のある項目がある場合
					If Not intEditFlagCnt <= 0 Then
						' Source items are taken in their own order and paired with the collected
						' slots from first to last.
						For Each sourceInfo As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
							Select Case sourceInfo.EditFlag
								' Only source items flagged Registered or Deleted are moved; any
								' other source item is skipped without using a slot.
								Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
										  DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, _
										  DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
									' Stops once every collected slot has been used, so surplus
									' source items are ignored.
									If intMoveCount >= intEditFlagCnt Then Exit For
									' Converts into the existing dest item in place, so its fields
									' are overwritten with the source's values, including
									' EditFlag. The returned reference is not needed because it is
									' the same item.
									ConvertItem(sourceInfo, .Item(intEditFlagItemList(intMoveCount)))

									intMoveCount += 1
							End Select
						Next sourceInfo
					End If
				End If
			End With
			Return intMoveCount
		End Function

		#Region "ConvertItem"
		''' <summary>
		''' [機能説明]  Axis3000 データ構造からAxis3000CB3UNI データ構造へ変換する
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>[備考]
		'''</remarks>
		'''----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, _
																			 ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo) _
																			 As DataObjectV40.Device.UserAuth.CUserInfo
			'ソースがない場合は処理を行わない
			If source Is Nothing Then
				' With no source the result is Nothing, and a dest passed in is returned neither
				' changed nor at all.
				Return Nothing
			End If

			'変換先インスタンスない場合は生成
			If dest Is Nothing Then
				' dest is ByVal here, so a newly created item reaches the caller only through the
				' return value.
				dest = New DataObjectV40.Device.UserAuth.CUserInfo
			End If

			Dim intCount As Integer
			Dim intGroupCount As Integer

			Dim objReferLicencelist As DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup

			'変換処理
			With dest
				' Always builds a new settings object from the source, which replaces any
				' AuthUserSetting the dest already had. source.AuthUserSetting must not be
				' Nothing, since it is read without a check.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

				' Counters are set only when the source has an AuthCounter; otherwise dest keeps
				' its existing AuthCounter. When it is present, all five source counter lists must
				' be non-Nothing, since their Count is read.
				If Not source.AuthCounter Is Nothing Then

					' Total
					.AuthCounter = New DataObjectV40.Device.UserAuth.Parameter.CAuthCounter
					' Inside this branch each of the five lists is replaced by a new collection,
					' so counters are never merged with earlier ones.
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						intCount = 0
						.TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
						Next

						' Copy
						.CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
						Next

						' Print
						.PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
						Next

						' ScanFax
						.ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
						Next

						' SizeCounter
						.TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
						For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
						Next
					End With
				End If


				' ReferLevelSetting
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' The reference level is copied here because ConvertAuthUserSetting does not
					' touch ReferLicence. This needs the new settings object to already hold
					' ReferLicence and its ReferLevelSetting.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				' ReferLicenceGroup
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Adds twenty groups with only ReferGroupNo set, to the strings "1" to "20".
					' None of the source's groups are copied, and the new entries are appended to
					' whatever ReferGroupList already holds.
					For intGroupCount = 1 To 20
						objReferLicencelist = New DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
						objReferLicencelist.ReferGroupNo = intGroupCount.ToString
						.ReferGroupList.Add(objReferLicencelist)
					Next
				End With

				' The edit flag is mapped through the shared V34-to-V40 helper, so the dest takes
				' on the source's edit state rather than keeping its own.
				.EditFlag = DataConvertV511s.UnityToUnity.V34toV40.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			' Returns the same instance that was passed in, or the one created above.
			Return dest
		End Function
		#End Region

		#Region "ConvertAuthUserSetting"
		''' <summary>
		''' [機能説明]  Axis3000 データ構造からAxis3000CB3UNI データ構造へ変換する
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>[備考]
		'''</remarks>
		'''----------------------------------------------------------------------
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
																									ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
																									As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
			'変換先インスタンスない場合は生成
			If dest Is Nothing Then
				' Because dest is ByRef, a newly created instance also reaches the caller's
				' variable. ConvertItem passes a literal Nothing and uses only the return value.
				dest = New DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
			End If

			'変換処理
			With dest
				' AuthSetting
				.AuthNo = source.AuthNo
				' These fields, including the password and the OverWritePassword switch, are
				' copied one to one with no change of value; source must not be Nothing.
				.UserType = source.UserType
				.Address = source.Address
				.UserName = source.UserName
				.OverWritePassword = source.OverWritePassword
				.Password = source.Password
				.TargetTrackType = source.TargetTrackType
				.TrackID = source.TrackID
				.TrackName = source.TrackName
				.IconID = source.IconID

				' CFunctionLimit
				With .FunctionLimit
					' The nested FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and
					' BoxNumberLimit objects are written into, not created. Both source and dest
					' must therefore already hold them.
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend			'PrintSend追加
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy										'Copy追加
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox											'Box追加
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput 'AddressManualInput追加
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				End With

				' CTotalPrint
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				' CBwPrint()
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				' CColorPrint()
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				' ColorSend
				.ColorSend.IsSend = source.ColorSend.IsSend

				' CUserBoxLimit
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					' Both pairs of box limit fields are carried over: IsLimitOn with Limit, and
					' LimitOn with LimitValue.
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With

			Return dest
		End Function
		#End Region

		#Region "ConvertTypeCounter"
		''' <summary>
		''' TypeCounter情報をAxis3000CB3UNIに変換する
		''' </summary>
		''' <param name="source">TypeCounter情報</param>
		''' <return>変換後のTypeCounter情報</return>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
																					   ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

			'変換先がnothingだったらインスタンス作成
			If dest Is Nothing Then
				' Creates the counter when none is given, and through ByRef the caller's variable
				' also receives it. The source is read without a check and must not be Nothing.
				dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function
		#End Region

		#Region "ConvertSizeCounter"
		''' <summary>
		''' SizeCounter情報をAxis3000CB3UNIに変換する
		''' </summary>
		''' <param name="source">SizeCounter情報</param>
		''' <return>変換後のSizeCounter情報</return>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
																					   ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

			'変換先がnothingだったらインスタンス作成
			If dest Is Nothing Then
				' Same pattern as ConvertTypeCounter: a missing dest is created and also handed
				' back through ByRef, and the source must not be Nothing.
				dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function
		#End Region

		#End Region

	End Class

End Namespace
#End Region
