' Converts user-authentication records from the V74 data model into the V34 model.
' CreateCollection builds a new V34 collection by converting every source item. MoveCollection
' instead overwrites existing destination entries that are flagged as modified or appended,
' pairing them in order with source items flagged as changed, registered or appended. Both go
' through ConvertItem, which hands the settings block to ConvertAuthUserSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. An application option decides whether "black
' only" function permissions count as enabled in the V34 result.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV34.UserAuth

	''' <summary>
	''' Holds no state; every member is Shared, so calls can be made in any order.
	''' </summary>
	Public Class CUser

#Region " 利用者情報リストの生成 "

		''' <summary>
		''' 指定されたユーザー認証管理情報を元にユーザー認証管理情報コレクションを生成します。
		''' </summary>
		''' <returns>ユーザー認証管理情報コレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.UserAuth.CUserInfoCollection

			Dim destinationList As New DataObjectV34.Device.UserAuth.CUserInfoCollection
			Dim sourceItem As CUserInfo
			'copy each item
			For Each sourceItem In sourceList
				' Passing Nothing as the destination makes ConvertItem create a fresh V34 item. A
				' Nothing source item yields a Nothing entry, and an empty source gives an empty
				' collection.
				destinationList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next

			Return destinationList

		End Function

		''' <summary>
		''' ユーザー認証管理情報(コレクション)移送を行います。
		''' </summary>
		''' <param name="sourceList">移送元</param>
		''' <param name="destList">移送先</param>
		''' <param name="intStartIndex">開始するインデックス番号</param>
		''' <returns>追加した項目数</returns><remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
				 ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
				 ByVal intStartIndex As Integer, _
				 ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			Dim sourceItem As CUserInfo
			' Indexes into destList of the entries that may receive converted data, grown one slot
			' at a time with ReDim Preserve.
			Dim intNewAuthNo() As Integer = Nothing
			Dim intNewAuthNoCounter As Integer = 0
			Dim intSetSourceItem As Integer = 0

			'新規・変更項目を取得する
			If intStartIndex <= destList.Count - 1 Then
				Dim i As Integer
				With destList
					' Scanning starts at intStartIndex. If it is past the last index, the outer If
					' skips everything and the function returns 0.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
								ReDim Preserve intNewAuthNo(intNewAuthNoCounter)
								intNewAuthNo(intNewAuthNoCounter) = i
								intNewAuthNoCounter += 1
						End Select
					Next
				End With

				If intNewAuthNoCounter > 0 Then
					'新規・変更項目を移送
					For Each sourceItem In sourceList
						With sourceItem
							Select Case .EditFlag
								Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Changed, _
									DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
									DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
									' Stops once every collected slot is filled, so extra
									' qualifying source items are ignored. If there are fewer
									' qualifying sources than slots, the remaining slots keep
									' their old contents.
									If intSetSourceItem >= intNewAuthNoCounter Then Exit For
									' The existing destination object is updated in place, so the
									' return value is not needed here.
									ConvertItem(sourceItem, destList.Item(intNewAuthNo(intSetSourceItem)), oAppOption)
									intSetSourceItem += 1
								Case Else
									'do nothing.
							End Select
						End With
					Next
				End If
			End If

			' Number of destination entries that were overwritten, which is at most the number of
			' flagged destination entries.
			Return intSetSourceItem

		End Function


		''' <summary>
		''' ユーザー認証管理情報を変換します。
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo,
			ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo,
			oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.UserAuth.CUserInfo

			'The source is null, then return null
			If source Is Nothing Then
				' A Nothing source gives Nothing, even when a destination object was supplied.
				Return Nothing
			End If

			'Create new  instance
			If dest Is Nothing Then
				dest = New DataObjectV34.Device.UserAuth.CUserInfo
			End If

			With dest

				' Nothing is passed, so AuthUserSetting is always replaced by a newly built object
				' rather than merged into any existing one on dest.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						' Only card-authentication data is carried over. For any other method,
						' dest.UserAuthData keeps whatever it already held.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' Writes into the AuthUserSetting built above, so it must run after
							' the assignment at the top of this block.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If source.AuthCounter IsNot Nothing Then
					' A new counter object replaces any existing one. Each of its four
					' type-counter lists and its size-counter list is rebuilt element by element,
					' with every element converted into a fresh V34 counter; an empty source list
					' gives an empty list.
					.AuthCounter = New DataObjectV34.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim i As Integer = 0
						.TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next
						.CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next
						.PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next
						.ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				' Refer-level values are copied onto the freshly built AuthUserSetting.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim intGroupNo As Integer
					' Group settings are not taken from the source. Twenty entries are appended,
					' numbered "1" to "20" as strings, and each has only ReferGroupNo set.
					For intGroupNo = 1 To 20
						Dim convertReferLicenceGroup As New DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
						convertReferLicenceGroup.ReferGroupNo = intGroupNo.ToString
						.ReferGroupList.Add(convertReferLicenceGroup)
					Next
				End With


				' The V74 edit flag is mapped to its V34 counterpart, which MoveCollection's
				' selection of destination entries depends on.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' ユーザー認証管理情報(利用者情報)の変換です。
		''' </summary>
		''' <param name="source">移送元</param>
		''' <param name="dest">移送先</param>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting,
			ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting,
			oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef, so a newly created object also reaches the caller's variable.
			If dest Is Nothing Then
				dest = New DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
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
					' These direct copies are overridden just below for print, print-send, copy,
					' scan and fax-send. Only box, manual address input and scan-to-USB keep the
					' values copied here.
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				End With
				With source.FunctionLimit
					' Each string permission maps the same way: "All" enables the function,
					' "BlackOnly" enables it only when BulkFunctionConvertBluckOnlyIsTrue is set,
					' and any other value disables it. For example, EnableCopy2 = "BlackOnly" with
					' the option False gives IsEnableCopy = False.
					If .EnablePrint2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnablePrint = True
						Else
							dest.FunctionLimit.IsEnablePrint = False
						End If
					ElseIf .EnablePrint2 = "All" Then
						dest.FunctionLimit.IsEnablePrint = True
					Else
						dest.FunctionLimit.IsEnablePrint = False
					End If

					If .EnablePrintSend2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnablePrintSend = True
						Else
							dest.FunctionLimit.IsEnablePrintSend = False
						End If
					ElseIf .EnablePrintSend2 = "All" Then
						dest.FunctionLimit.IsEnablePrintSend = True
					Else
						dest.FunctionLimit.IsEnablePrintSend = False
					End If

					If .EnableCopy2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableCopy = True
						Else
							dest.FunctionLimit.IsEnableCopy = False
						End If
					ElseIf .EnableCopy2 = "All" Then
						dest.FunctionLimit.IsEnableCopy = True
					Else
						dest.FunctionLimit.IsEnableCopy = False
					End If

					If .EnableScan2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableScan = True
						Else
							dest.FunctionLimit.IsEnableScan = False
						End If
					ElseIf .EnableScan2 = "All" Then
						dest.FunctionLimit.IsEnableScan = True
					Else
						dest.FunctionLimit.IsEnableScan = False
					End If

					If .EnableFaxSend2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableFaxSend = True
						Else
							dest.FunctionLimit.IsEnableFaxSend = False
						End If
					ElseIf .EnableFaxSend2 = "All" Then
						dest.FunctionLimit.IsEnableFaxSend = True
					Else
						dest.FunctionLimit.IsEnableFaxSend = False
					End If

					' Color send, color print and black-and-white print are forced to True,
					' replacing the values copied from the source earlier in this method.
					dest.ColorSend.IsSend = True
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True
				End With

				' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
				' unchanged.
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
		''' 機能別回数情報の変換です。
		''' </summary>
		''' <param name="source">移送元</param>
		''' <param name="dest">移送先</param>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter,
												 ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
			' Creates the destination when it is Nothing and copies the counter type and count.
			' Because dest is ByRef, the caller's variable receives the new object.
			If dest Is Nothing Then
				dest = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest

		End Function

		''' <summary>
		''' 用紙サイズ別回数情報の変換です。
		''' </summary>
		''' <param name="source">移送元</param>
		''' <param name="dest">移送先</param>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter,
												 ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
			' Same pattern as ConvertTypeCounter, copying the paper size code and count.
			If dest Is Nothing Then
				dest = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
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
