' Converts V31 user-authentication records (user setting, authentication data and usage counters)
' into their V72 counterparts. CreateCollection builds a new V72 collection with one converted
' entry per source item. MoveCollection instead overwrites existing destination entries flagged
' Registered or Changed, from a start index onward. Both rely on ConvertItem, which delegates to
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. The application option
' BulkFunctionConvertTrueIsColor decides whether an enabled function becomes "All" or "BlackOnly".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V31toV72.UserAuth
	''' <summary>
	'''  CUserのクラス
	''' </summary>
	Public Class CUser

		''' <summary>
		''' コレクションの作成
		''' </summary>
		''' <param name="sourceList">コレクション</param>
		''' <returns name="sourceList">コレクション</returns>
		Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
			' Nothing is passed as the destination so ConvertItem creates a fresh V72 object for
			' each source item; a Nothing source item therefore becomes a Nothing element.
			Dim destList As New v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

			Dim sourceItem As CUserInfo
			For Each sourceItem In sourceList
				'モデルの作成
				'コレクションへ追加
				destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next
			' The result has exactly as many elements as sourceList, in the same order.
			Return destList
		End Function

		''' <summary>
		''' 詳細設定内容をデータモデルに変換する関数
		''' </summary>
		''' <returns name="sourceList">詳細設定内容</returns>
		Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

			Dim sourceItem As CUserInfo
			' Holds the destination indices that may be overwritten, grown one slot at a time with
			' ReDim Preserve; it stays Nothing when no index qualifies.
			Dim arrAuthNo() As Integer = Nothing
			Dim numIndex As Integer = 0
			Dim numChangeCount As Integer = 0

			With destList
				'変更された要素を絞ってみる
				If intStartIndex < .Count Then
					For iCount As Integer = intStartIndex To .Count - 1
						' Only Registered or Changed entries are recorded; for example, start 2,
						' count 5 and flags Registered, other, Changed at 2, 3, 4 give arrAuthNo =
						' {2, 4} and numIndex = 2.
						Select Case .Item(iCount).EditFlag
							Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Changed
								ReDim Preserve arrAuthNo(numIndex)
								'変更された部分だけindexを記録
								arrAuthNo(numIndex) = iCount
								'インデックスを増やす
								numIndex += 1
						End Select
					Next
				End If

				' Pairs the n-th source item whose EditFlag is 0, 1 or 3 with the n-th recorded
				' index, in order; other source items are skipped without using an index.
				If numIndex > 0 Then
					For Each sourceItem In sourceList
						Select Case sourceItem.EditFlag
							Case 0, 1, 3
								'モデルの作成
								'コレクションへ追加
								If numChangeCount >= numIndex Then Exit For
								' The existing destination object is updated in place, so the
								' return value is not needed.
								ConvertItem(sourceItem, .Item(arrAuthNo(numChangeCount)), oAppOption)
								numChangeCount += 1
						End Select
					Next
				End If
			End With

			' Number of destination entries overwritten, never more than numIndex.
			Return numChangeCount

		End Function

		''' <summary>
		''' CUserInfoのコンバート
		''' </summary>
		''' <param name="source">コンバート元</param>
		''' <param name="dest">コンバート先</param>
		Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As v4.DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v4.DataObjectV72.Device.UserAuth.CUserInfo

			'コピー元がnullの時
			If source Is Nothing Then
				' A null source leaves any supplied destination unchanged.
				Return Nothing
			End If

			' A destination from MoveCollection is reused; otherwise a new one is created here.
			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.CUserInfo
			End If

			With dest

				' The setting is rebuilt from a new object rather than merged into the
				' destination's existing one.
				If Not source.AuthUserSetting Is Nothing Then
					'CAuthUserSetting
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				End If

				If Not source.UserAuthData Is Nothing Then
					'CUserAuthData
					With .UserAuthData
						' Biometric entries are skipped, so the destination keeps whatever
						' authentication data it already had.
						If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
							'生体認証は取り扱わない
						Else
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' Card data is read from source.AuthUserSetting and written to
							' dest.AuthUserSetting, so both must exist on this path.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If

					End With
				End If

				' Each counter list is rebuilt from scratch, element by element, in source order;
				' an empty source list gives an empty destination list.
				If Not source.AuthCounter Is Nothing Then
					'CAuthCounter
					.AuthCounter = New v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim intIndex As Integer = 0

						'CTypeCounter
						.TotalCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
						Next

						'CTypeCounter
						.CopyCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
						Next

						'CTypeCounter
						.PrintCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
						Next

						'CTypeCounter
						.ScanFaxCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
						Next

						'CSizeCounter
						.TotalSizeCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
						Next

					End With

				End If

				' Refer-level values are copied from the source setting without the null check
				' used above.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Appends twenty groups numbered "1" to "20" as strings, setting only the
					' group number on each.
					For i As Integer = 1 To 20
						Dim refLicGroup As New v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
						refLicGroup.ReferGroupNo = i.ToString
						.ReferGroupList.Add(refLicGroup)
					Next
				End With
				' The V31 edit flag is mapped to the V72 enumeration by the shared helper, so
				' MoveCollection's later flag checks see V72 values.
				.EditFlag = v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest

		End Function
		''' <summary>
		''' CAuthUserSettingのコンバート
		''' </summary>
		''' <param name="source">コンバート元</param>
		''' <param name="dest">コンバート先</param>
		Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
													  ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef, so when it is created here the caller's variable receives the new
			' instance too.
			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
			End If
			With dest
				.AuthNo = source.AuthNo
				.UserType = source.UserType

				.Address = source.Address
				.UserName = source.UserName
				.OverWritePassword = source.OverWritePassword
				.Password = source.Password
				.TargetTrackType = source.TargetTrackType
				'CT_V20 - from 6.6start
				.TrackID = source.TrackID
				.TrackName = source.TrackName
				' SynchronizedTrack follows TrackName: an empty or Nothing name gives "Off", any
				' other name gives "On".
				If Not String.IsNullOrEmpty(.TrackName) Then
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If
				'CT_V20 - to 6.6end
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					' Each of the five functions maps its Boolean to a string: False gives "Off",
					' True gives "All" when the option is set and "BlackOnly" otherwise; for
					' example, copy enabled with the option False gives "BlackOnly". IsEnableBox
					' has no such string counterpart.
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

				'CTotalPrint
				With .TotalPrint
					' Print limits are copied as they stand, with no range check or conversion.
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'CBwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'CColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				' Only IsSend is carried over for colour sending.
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'CUserBoxLimit
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					' Both the Boolean/number pair and the LimitOn/LimitValue pair are copied, so
					' either form stays available to the destination.
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest

		End Function
		''' <summary>
		''' CTypeCounterのコンバート
		''' </summary>
		''' <param name="source">コンバート元</param>
		''' <param name="dest">コンバート先</param>
		Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
												  ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

			' ConvertItem always passes Nothing here, so each counter it converts is a new object.
			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest

		End Function

		''' <summary>
		''' CSizeCounterのコンバート
		''' </summary>
		''' <param name="source">コンバート元</param>
		''' <param name="dest">コンバート先</param>
		Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
												  ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

			' Same create-if-missing pattern as ConvertTypeCounter, copying the size code and its
			' count.
			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest

		End Function

	End Class
End Namespace
