' Converts V4.1 user-authentication records into V5.3 records, either as a new collection or by
' overwriting chosen slots of an existing V5.3 collection. CreateCollection and MoveCollection
' both hand each user to ConvertItem. ConvertItem rebuilds the user's settings through
' ConvertAuthUserSetting and its counter lists through ConvertTypeCounter and ConvertSizeCounter.
' Colour-function columns that have no V4.1 counterpart are derived from the enable flags and the
' BulkFunctionConvertTrueIsColor option. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Common

Namespace V41toV53.UserAuth

	''' <summary>コンバートクラス</summary>
	Public Class CUser

		''' <summary>
		''' ユーザー情報コレクションコピー（外部使用）
		''' </summary>
		''' <param name="sourceList">コピー元コレクション</param>
		''' <returns>コピーされたコレクション</returns>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection,
																			ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

			' Builds one converted user per source entry, in source order, each into a fresh
			' object. An empty source gives an empty collection, and a Nothing entry comes back
			' from ConvertItem as Nothing and is passed to Add as is.
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
			For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next

			Return destList

		End Function

		''' <summary>
		''' ユーザー情報コレクションコピー（CFC用）
		''' </summary>
		''' <param name="sourceList">コピー元コレクション</param>
		''' <param name="destList">コピー先コレクション</param>
		''' <param name="intStartIndex">コピー開始インデックス</param>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection,
																			ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection,
																			ByVal intStartIndex As Integer,
																			ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo
			Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
			' intDestIndex is both the position of the next free slot in arEditDestItem and the
			' count that is returned.
			Dim intDestIndex As Integer = 0
			Dim intEditItemCount As Integer = 0
			' Holds the destList indices that may be overwritten, grown one element at a time with
			' ReDim Preserve. It stays Nothing when no slot qualifies, and intEditItemCount guards
			' every read of it.
			Dim arEditDestItem() As Integer = Nothing

			With destList
				' Nothing is converted unless intStartIndex lies within destList; otherwise 0 is
				' returned and destList is left as it is.
				If intStartIndex <= .Count - 1 Then
					' Only entries flagged Appended or Modified become slots. For example, with
					' intStartIndex 2, Count 5 and flags Appended, another flag, Modified at
					' indices 2..4, the slots are {2, 4} and intEditItemCount is 2.
					For i As Integer = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
									DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

								ReDim Preserve arEditDestItem(intEditItemCount)
								arEditDestItem(intEditItemCount) = i
								intEditItemCount = intEditItemCount + 1
						End Select
					Next

					If intEditItemCount > 0 Then
						' Source items flagged Deleted, Modified or Appended take the collected
						' slots one by one in order, and every other flag is skipped. With slots
						' {2, 4} and source flags Modified, another flag, Deleted, Appended, the
						' first item goes to index 2, the Deleted item goes to index 4, and the
						' Appended item reaches the exit test.
						For Each sourceItem In sourceList
							Select Case sourceItem.EditFlag
								Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted, _
										DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
										DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

									' Once every slot is used, the remaining qualifying source
									' items are left unconverted rather than appended.
									If intDestIndex >= intEditItemCount Then Exit For
									destItem = .Item(arEditDestItem(intDestIndex))
									' Because destItem is not Nothing, ConvertItem fills the
									' existing collection element in place, so the return value
									' can be ignored.
									ConvertItem(sourceItem, destItem, oAppOption)
									intDestIndex = intDestIndex + 1

								Case Else
									'なにもしない
							End Select
						Next
					End If
				End If
			End With

			' Returns how many slots were filled. This is 0 when no slot qualified, and it is
			' never more than intEditItemCount.
			Return intDestIndex

		End Function

		''' <summary>
		''' オブジェクト変換処理
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks>指定されたオブジェクトを変換する。既存のオブジェクトへ追加する場合、
		''' 変換先オブジェクトを指定し、変換後には変換先オブジェクトを返す。
		''' 新規オブジェクトを作成する場合は、変換先オブジェクトをNothingとする。</remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo,
														ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo,
														ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

			'変換元オブジェクトの存在チェック
			If source Is Nothing Then
				' A Nothing source returns Nothing before any object is created, so a passed-in
				' dest is left unchanged.
				Return Nothing
			End If

			'オブジェクトの存在チェック
			If dest Is Nothing Then
				' 変換先オブジェクトがnullの場合のみ作成する
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo()
			End If

			With dest

				' Passing Nothing always builds a new AuthUserSetting that replaces whatever dest
				' held. The source setting is read without a check, so it must be set.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				' Only card authentication data is copied. For any other method, the existing
				' dest.UserAuthData object keeps its values.
				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType

							' This must run after the AuthUserSetting replacement above; done
							' earlier, that replacement would discard the card data.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If source.AuthCounter IsNot Nothing Then

					' A new counter object replaces dest's. When source.AuthCounter is Nothing,
					' dest keeps the counter it already had.
					.AuthCounter = New CAuthCounter()
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer = 0

						' Each of the five lists is rebuilt from empty, one freshly created
						' element per source element in the same order. The source lists are read
						' without checks, so they must exist.
						.TotalCounterList = New CTypeCounterCollection()
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New CTypeCounterCollection()
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New CTypeCounterCollection()
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New CTypeCounterCollection()
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New CSizeCounterCollection()
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With
				End If

				' V5.3で追加された参照項目
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' The path goes through the AuthUserSetting just created, so the level values
					' land in the converted setting and not in any earlier one.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim ReferGroup As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup

					' Adds 20 group entries numbered "1" to "20" without reading any group data
					' from the source. They are appended to whatever the new setting's list
					' already contains.
					For iGroupNo As Integer = 1 To 20
						ReferGroup = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
						ReferGroup.ReferGroupNo = iGroupNo.ToString
						.ReferGroupList.Add(ReferGroup)
					Next
				End With


				' The V4.1 edit flag is mapped to its V5.3 value by the shared GetEditFlag helper.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' オブジェクトコンバート処理
		''' </summary>
		''' <param name="source">コンバート元オブジェクト</param>
		''' <param name="dest">コンバート先オブジェクト</param>
		''' <returns>コンバート先オブジェクト</returns>
		''' <remarks>指定されたオブジェクトを変換する。既存のオブジェクトへ追加する場合、
		''' 変換先オブジェクトを指定し、変換後には変換先オブジェクトを返す。
		''' 新規オブジェクトを作成する場合は、変換先オブジェクトをNothingとする。</remarks>
		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting,
																ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting,
																ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
			' オブジェクトの存在チェック
			If dest Is Nothing Then
				' 変換先オブジェクトがnullの場合のみ作成する
				dest = New CAuthUserSetting()
			End If

			' Copies fields into dest's existing sub-objects, which must therefore be present. The
			' source and each of its sub-objects are read without checks. Because dest is ByRef, a
			' setting created here also reaches the caller's variable.
			With dest
				' CommonItem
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

				'カメラ認証キーからの登録ではトラック名と追従が設定されない為Sock0.5.0で対応
				If Not String.IsNullOrEmpty(.TrackName) Then
					' SynchronizedTrack is derived from the TrackName copied just above. Any
					' non-empty name such as "T1" gives "On", while Nothing or "" gives "Off".
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If

				' FunctionLimit
				With .FunctionLimit
					' CommonItem
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					'動作モードレベルアップ機能
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

					Dim bEnableColor As Boolean

					' FunctionLimit ColorColumns
					' Print
					If source.FunctionLimit.IsEnablePrint Then
						' Each of the five colour columns follows one rule: a disabled function
						' gives "Off"; an enabled one gives "All" when
						' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False.
						' For example, IsEnablePrint True with the option False gives "BlackOnly".
						' oAppOption is read only for functions that are enabled.
						bEnableColor = oAppOption.BulkFunctionConvertTrueIsColor
						If bEnableColor Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					' PrintSend
					bEnableColor = source.FunctionLimit.IsEnablePrintSend
					If bEnableColor Then
						bEnableColor = oAppOption.BulkFunctionConvertTrueIsColor
						If bEnableColor Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If

					' Scan
					bEnableColor = source.FunctionLimit.IsEnableScan
					If bEnableColor Then
						bEnableColor = oAppOption.BulkFunctionConvertTrueIsColor
						If bEnableColor Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If

					' Copy
					bEnableColor = source.FunctionLimit.IsEnableCopy
					If bEnableColor Then
						bEnableColor = oAppOption.BulkFunctionConvertTrueIsColor
						If bEnableColor Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If

					' FaxSend
					bEnableColor = source.FunctionLimit.IsEnableFaxSend
					If bEnableColor Then
						bEnableColor = oAppOption.BulkFunctionConvertTrueIsColor
						If bEnableColor Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If

				End With

				' TotalPrint
				With .TotalPrint
					' Limit values and switches are copied unchanged, with no range check.
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				' BwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				' ColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				' ColorSend
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'BoxNumberLimit
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried
					' across.
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With

			Return dest

		End Function

		''' <summary>オブジェクトコンバート処理</summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter,
															ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

			' オブジェクトの存在チェック
			If dest Is Nothing Then
				' 変換先オブジェクトがnullの場合のみ作成する
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
			End If

			' Only CounterType and Count are copied; an object passed in keeps any other values it
			' has.
			With dest
				' Common
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>オブジェクトコンバート処理</summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter,
															ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

			' オブジェクトの存在チェック
			If dest Is Nothing Then
				' 変換先オブジェクトがnullの場合のみ作成する
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()
			End If

			' Only SizeCode and Count are copied into the created or supplied object.
			With dest
				' Common
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

	End Class

End Namespace
