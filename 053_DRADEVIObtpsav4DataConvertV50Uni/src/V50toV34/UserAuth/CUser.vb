' Converts user-authentication records from the V50 data objects into V34 data objects.
' CreateCollection builds a fresh V34 collection, while MoveCollection writes converted users into
' the existing destination entries flagged Modified or Appended. Both hand each user to
' ConvertItem, which uses ConvertAuthUserSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter for the counter lists. The CAppOption argument is passed down to
' ConvertAuthUserSetting, where it decides how a "BlackOnly" function limit becomes a boolean. All
' methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV34.UserAuth
Public Class CUser

#Region " [CreateCollection]User情報(コレクション)"

	''' <summary>[CreateCollection]User情報(コレクション)</summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection( _
		  ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection _
		, ByVal oAppOption As CAppOption _
	) As DataObjectV34.Device.UserAuth.CUserInfoCollection
		' The result is built in the function-name variable and filled in source order. A Nothing
		' source item makes ConvertItem return Nothing, and that Nothing is what gets passed to
		' Add.
		CreateCollection = New DataObjectV34.Device.UserAuth.CUserInfoCollection
		For Each sourceItem As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
			CreateCollection.Add(ConvertItem(sourceItem, Nothing, oAppOption))
		Next
	End Function

#End Region

#Region " [MoveCollection]User情報(コレクション)"

	''' <summary>[MoveCollection]User情報(コレクション)</summary>
	''' <param name="sourceList"></param>
	''' <param name="destList"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection( _
		  ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection _
		, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection _
		, ByVal intStartIndex As Integer _
		, ByVal oAppOption As CAppOption _
	) As Integer
		' intDestIndexList collects the destination indices that may be overwritten, intIndex
		' counts them, and intMoveCount counts how many have been filled.
		Dim intDestIndexList() As Integer = Nothing
		Dim intIndex As Integer = 0
		Dim intMoveCount As Integer = 0
		With destList
			' When intStartIndex is not less than Count, nothing is moved and 0 is returned.
			If intStartIndex < .Count Then
				' 移動先で、更新/新規追加の項目を検索
				For intDestIndex As Integer = intStartIndex To .Count - 1
					' Only entries flagged Modified or Appended become targets, so every other
					' destination entry from intStartIndex onward is left untouched. For example,
					' with intStartIndex 1 and items 2 and 5 flagged Modified, the list becomes
					' {2, 5}.
					Select Case .Item(intDestIndex).EditFlag
						Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
							 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
							' 後で転送先のObjectを参照するために、転送元のIndexを格納する
							ReDim Preserve intDestIndexList(intIndex)
							intDestIndexList(intIndex) = intDestIndex
							intIndex += 1
					End Select
				Next
				' With no targets the array stays Nothing, the transfer loop is skipped, and 0 is
				' returned.
				If intIndex > 0 Then
					' 転送
					For Each sourceItem As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
						' Source entries flagged NEW are skipped. The others fill the collected
						' slots in order, so with slots at 2 and 5 the first matching source entry
						' overwrites item 2 and the second overwrites item 5. Matching source
						' entries past the last slot are left out.
						Select Case sourceItem.EditFlag
							Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
								 DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
								 DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
								' 転送
								If intMoveCount >= intIndex Then Exit For
								' The return value is discarded, so the conversion takes effect
								' through the object already held at that destination slot.
								ConvertItem(sourceItem, .Item(intDestIndexList(intMoveCount)), oAppOption)
								intMoveCount += 1
						End Select
					Next
				End If
			End If
		End With
		' The result is never larger than the number of Modified or Appended slots found.
		Return intMoveCount
	End Function

#End Region

#Region " [ConvertItem]User情報(アイテム)"

	''' <summary>[ConvertItem]User情報(アイテム)</summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem( _
		  ByVal source As DataObjectV50.Device.UserAuth.CUserInfo _
		, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo _
		, ByVal oAppOption As CAppOption _
	) As DataObjectV34.Device.UserAuth.CUserInfo
		' A Nothing source returns Nothing before any destination object is created.
		If source Is Nothing Then Return Nothing

		If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.CUserInfo
		With dest
			' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so
			' dest.AuthUserSetting is replaced even when dest is an existing entry supplied by
			' MoveCollection.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			' When source.UserAuthData is Nothing, or its method is anything other than
			' "CardAuth", dest.UserAuthData keeps whatever values it already had.
			If source.UserAuthData IsNot Nothing Then
				With .UserAuthData
					' DeviceAuthMethodがCardAuthのときに、CardAuthDataの値を代入する
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End If
				End With
			End If
			' When the source has no counter, dest.AuthCounter is left as it was. Otherwise a new
			' counter replaces it, and every source counter list must be non-Nothing.
			If Not source.AuthCounter Is Nothing Then
				' dest.AuthCounterのインスタンスをnewでつくって進める様に変更
				.AuthCounter = New DataObjectV34.Device.UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					Dim i As Integer

					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					i = 0
					' Each list is rebuilt from a new collection, so the destination counters are
					' replaced rather than merged with earlier values.
					.TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
					Next i

					.CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
					Next i

					.PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
					Next i

					.ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
					Next

					.TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
					For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
					Next i
				End With
			End If

			' 合算認証の設定をコピー
			' レベル設定
			With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
				' The refer-level values are copied here because ConvertAuthUserSetting leaves
				' ReferLicence alone.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With
			' グループ設定
			With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
				' Twenty groups numbered "1" to "20" are added with only the number set. Nothing
				' is read from the source's group setting.
				For i As Integer = 1 To 20
					Dim rg As New DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
					rg.ReferGroupNo = i.ToString()

					.ReferGroupList.Add(rg)
				Next
			End With

			' The V50 edit flag is mapped to its V34 value by the shared GetEditFlag helper.
			.EditFlag = DataConvertV50.UnityToUnity.V50toV34.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function

#End Region

#Region " [ConvertAuthUserSetting]AiuthUserSetting情報"

	''' <summary>[ConvertAuthUserSetting]AiuthUserSetting情報</summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertAuthUserSetting( _
		  ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting _
		, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting _
		, ByVal oAppOption As CAppOption _
	) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
		' dest is ByRef, so a caller passing a variable that holds Nothing gets the new object
		' back in it. ConvertItem passes a literal Nothing and relies on the return value.
		If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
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
				' The Print, Scan, PrintSend, Copy and FaxSend flags copied here are overwritten
				' below from the string settings. Only Box, AddressManualInput and ScanToUsb keep
				' the copied value.
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				' ↑Source
				' ↓Dest
				With source.FunctionLimit
					' Each string limit follows the same rule: "All" gives True, "BlackOnly" gives
					' the value of BulkFunctionConvertBluckOnlyIsTrue, and any other value, empty
					' included, gives False. For example, EnableCopy2 = "BlackOnly" with the
					' option False gives IsEnableCopy = False. oAppOption is read only on the
					' "BlackOnly" branches.
					If (.EnablePrint2 = "BlackOnly") Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
							dest.FunctionLimit.IsEnablePrint = True
						Else
							dest.FunctionLimit.IsEnablePrint = False
						End If
					ElseIf (.EnablePrint2 = "All") Then
						dest.FunctionLimit.IsEnablePrint = True
					Else
						dest.FunctionLimit.IsEnablePrint = False
					End If

					If (.EnablePrintSend2 = "BlackOnly") Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
							dest.FunctionLimit.IsEnablePrintSend = True
						Else
							dest.FunctionLimit.IsEnablePrintSend = False
						End If
					ElseIf (.EnablePrintSend2 = "All") Then
						dest.FunctionLimit.IsEnablePrintSend = True
					Else
						dest.FunctionLimit.IsEnablePrintSend = False
					End If

					If (.EnableCopy2 = "BlackOnly") Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
							dest.FunctionLimit.IsEnableCopy = True
						Else
							dest.FunctionLimit.IsEnableCopy = False
						End If
					ElseIf (.EnableCopy2 = "All") Then
						dest.FunctionLimit.IsEnableCopy = True
					Else
						dest.FunctionLimit.IsEnableCopy = False
					End If

					If (.EnableScan2 = "BlackOnly") Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
							dest.FunctionLimit.IsEnableScan = True
						Else
							dest.FunctionLimit.IsEnableScan = False
						End If
					ElseIf (.EnableScan2 = "All") Then
						dest.FunctionLimit.IsEnableScan = True
					Else
						dest.FunctionLimit.IsEnableScan = False
					End If

					If (.EnableFaxSend2 = "BlackOnly") Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
							dest.FunctionLimit.IsEnableFaxSend = True
						Else
							dest.FunctionLimit.IsEnableFaxSend = False
						End If
					ElseIf (.EnableFaxSend2 = "All") Then
						dest.FunctionLimit.IsEnableFaxSend = True
					Else
						dest.FunctionLimit.IsEnableFaxSend = False
					End If
				End With
			End With
			' These three flags are forced to True after the copy, overriding the source's
			' ColorSend.IsSend, ColorPrint.IsPrint and BwPrint.IsPrint that were assigned above.
			dest.ColorSend.IsSend = True
			dest.ColorPrint.IsPrint = True
			dest.BwPrint.IsPrint = True
			' ↑上書きコピー(Dest)
			' ↓BoxNumberLimitのコピー
			' 移動No.11 04/09/29
			With .BoxNumberLimit	'<-ForDest
				' Both property pairs are copied, IsLimitOn/Limit and LimitOn/LimitValue, so the
				' destination carries both forms of the box-number limit.
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				'V20.01 Add 同じプロパティとした
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With
		End With
		Return dest
	End Function

#End Region

#Region " [ConvertTypeCounter] カウンタ(回数)"

	''' <summary>[ConvertTypeCounter] カウンタ(回数)</summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertTypeCounter( _
		  ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
		, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter _
	) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
		' ConvertItem always passes Nothing, so each counter becomes a new object holding the
		' copied type and count.
		If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

#End Region

#Region " [ConvertSizeCounter] カウンタ(用紙サイズ別)"

	''' <summary>[ConvertSizeCounter] カウンタ(用紙サイズ別)</summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertSizeCounter( _
		  ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
		, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter _
	) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
		' As in ConvertTypeCounter, a Nothing dest becomes a new object, and only the size code
		' and count are copied.
		If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function

#End Region

End Class

End Namespace
