' Converts user-authentication records from the V3.1 data objects into their V7.1 counterparts.
' CreateCollection builds a new V7.1 collection, while MoveCollection overwrites selected entries
' of an existing one in place. Both pass each record to ConvertItem. ConvertItem hands the
' settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, then copies the remaining fields itself. The CAppOption passed down decides
' how an enabled function maps onto the newer three-valued function settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Imports SJIS_DBCS_Flag = DRADEVIO.bt.psa.v2.DataConvert.CCommon.ESJIS_DBCS_Flag

Namespace V31toV71.UserAuth

	''' <summary>
	''' User情報を変換するクラスです
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

		''' <summary>
		''' UserInfoの新しいコレクションを生成します
		''' </summary>
		''' <param name="sourceList">変換元コレクション：CUserInfoの配列</param>
		''' <param name="oAppOption">コンバートオプション</param>
		''' <returns>クラスのコレクション：CUserInfoの配列</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
			' Each source item yields one new destination item, in source order, and an empty
			' source gives an empty collection. ConvertItem returns Nothing for a Nothing item,
			' and that result is added as it is.
			Dim destList As New CUserInfoCollection
			For Each item As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(item, Nothing, oAppOption))
			Next
			Return destList
		End Function

		''' <summary>
		''' UserInfoをコレクション内にコピーします
		''' </summary>
		''' <param name="sourceList">変換元コレクション：CUserInfoの配列</param>
		''' <param name="destList">クラスのコレクション：CUserInfoの配列</param>
		''' <param name="intStartIndex">コピー先の開始位置</param>
		''' <param name="oAppOption">コンバートオプション</param>
		''' <returns>変換した件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
												ByRef destList As CUserInfoCollection, _
												ByVal intStartIndex As Integer, _
												ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			' arrEditFlagIndex holds the destination positions that may be overwritten.
			' intLoopCount counts the conversions done and becomes the return value.
			Dim arrEditFlagIndex() As Integer = Nothing
			Dim intEditFlagCount As Integer = 0
			Dim intLoopCount As Integer = 0

			With destList
				' Nothing is moved and 0 is returned when intStartIndex is past the last index.
				If intStartIndex < .Count Then
					' Records each position from intStartIndex to the end whose EditFlag is
					' Registered. For example, with intStartIndex 2, five items, and Registered
					' flags at 2 and 4, arrEditFlagIndex becomes {2, 4} and intEditFlagCount
					' becomes 2.
					For i As Integer = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case EEditFlag.Registered, EEditFlag.Registered
								' ReDim Preserve grows the array by one slot per match and keeps
								' the positions already stored.
								ReDim Preserve arrEditFlagIndex(intEditFlagCount)
								arrEditFlagIndex(intEditFlagCount) = i
								intEditFlagCount += 1
						End Select
					Next

					If intEditFlagCount > 0 Then
						' Source items flagged Registered or Modified fill the recorded slots in
						' order, first qualifying item into the first slot. Other flags are
						' skipped without using a slot. Once every slot is used the loop stops, so
						' in the example above three qualifying items would convert only the first
						' two and return 2.
						For Each item As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
							Select Case item.EditFlag
								Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
									If intLoopCount >= intEditFlagCount Then Exit For
									' Passing the existing destination item makes ConvertItem fill
									' it in place, so the return value is not needed.
									ConvertItem(item, .Item(arrEditFlagIndex(intLoopCount)), oAppOption)
									intLoopCount += 1
							End Select
						Next
					End If
				End If
			End With

			Return intLoopCount
		End Function

		''' <summary>
		''' UserInfoの変換を行います
		''' </summary>
		''' <param name="source">変換元クラス：CUserInfo</param>
		''' <param name="dest">変換先のクラス：CUserInfo</param>
		''' <param name="oAppOption">コンバートオプション</param>
		''' <returns>CUserInfoのインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, _
											ByVal dest As CUserInfo, _
											ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
			' A Nothing source returns Nothing before any destination is created. A Nothing dest
			' is replaced with a new instance, while a supplied one is filled directly.
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New CUserInfo
			End If

			With dest
				'変換先オブジェクトがあればデータをコピー元から設定します
				If source.AuthUserSetting IsNot Nothing Then
					' Nothing is passed as the target, so the converted settings always land in a
					' new CAuthUserSetting that replaces what dest held.
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				End If

				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						' For "BiometricAuth" none of these fields are copied, so dest keeps its
						' prior values, which are the defaults for a newly created object.
						If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType

							' Card authentication data lives in AuthUserSetting on both sides, yet
							' it is copied here together with the other authentication fields.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If source.AuthCounter IsNot Nothing Then
					' A fresh AuthCounter is built and all five lists are recreated, so converting
					' into an existing dest replaces its counters instead of appending to them.
					.AuthCounter = New CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim ConvCnt As Integer = 0

						.TotalCounterList = New CTypeCounterCollection
						' Each entry is converted into a new counter object, and the order of the
						' list is kept.
						For ConvCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(ConvCnt), Nothing))
						Next

						.CopyCounterList = New CTypeCounterCollection
						For ConvCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(ConvCnt), Nothing))
						Next

						.PrintCounterList = New CTypeCounterCollection
						For ConvCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(ConvCnt), Nothing))
						Next

						.ScanFaxCounterList = New CTypeCounterCollection
						For ConvCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(ConvCnt), Nothing))
						Next

						.TotalSizeCounterList = New CSizeCounterCollection
						For ConvCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(ConvCnt), Nothing))
						Next
					End With
				End If

				' Relies on dest.AuthUserSetting having been assigned above from the source
				' settings.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				'デフォルト設定
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim oReferLicenceGroup As CUserReferLicenceGroup
					' Appends twenty default groups numbered "1" through "20" as strings. No group
					' settings are read from the source.
					For ConvertCnt As Integer = 1 To 20
						oReferLicenceGroup = New CUserReferLicenceGroup
						oReferLicenceGroup.ReferGroupNo = ConvertCnt.ToString
						.ReferGroupList.Add(oReferLicenceGroup)
					Next
				End With

				' The edit flag goes through CCommon.GetEditFlag because the source uses the V3.1
				' enum and the destination uses the V7.1 one.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function


#Region "AuthUserSettingの変換を行います"
		''' <summary>
		''' AuthUserSettingの変換を行います
		''' </summary>
		''' <param name="source">変換元クラス</param>
		''' <param name="dest">変換先のクラス</param>
		'''<param name="oAppOption">コンバートオプション：CAppOption</param> 
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
								ByRef dest As CAuthUserSetting, _
											ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
											As CAuthUserSetting
			' dest is ByRef, so an object created here also becomes visible to the caller through
			' the argument.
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

				'V3.1側で変換した場合にV7.1のDBにTrack情報が登録されるようにします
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

					' Each enabled flag maps to three values: False gives "Off", and True gives
					' "All" when BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". For
					' example, IsEnableCopy True with the option False gives EnableCopy2
					' "BlackOnly". IsEnableBox is only copied and has no such mapped field.
					If source.FunctionLimit.IsEnablePrint = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					If source.FunctionLimit.IsEnablePrintSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If

					If source.FunctionLimit.IsEnableScan = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If

					If source.FunctionLimit.IsEnableCopy = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If

					If source.FunctionLimit.IsEnableFaxSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If

				End With

				' Print limits are copied field by field, with no range check or conversion.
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

				' Only the IsSend flag of the colour send setting is carried over.
				.ColorSend.IsSend = source.ColorSend.IsSend

				' Both limit pairs are copied as they are, with no reconciliation between them.
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest
		End Function

#End Region

#Region "TypeCounterの変換を行います"
		''' <summary>
		''' TypeCounterの変換を行います
		''' </summary>
		''' <param name="source">変換元クラス</param>
		''' <param name="dest">変換先のクラス</param>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			' A Nothing dest gets a new counter, which reaches the caller through the ByRef
			' argument. Type and count are copied unchanged.
			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function
#End Region

#Region "SizeCounterの変換を行います"
		''' <summary>
		''' SizeCounterの変換を行います
		''' </summary>
		''' <param name="source">変換元クラス</param>
		''' <param name="dest">変換先のクラス</param>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			' Follows the same pattern as ConvertTypeCounter, copying the size code and count into
			' a supplied or new counter.
			If dest Is Nothing Then
				dest = New CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function
#End Region

	End Class
End Namespace
