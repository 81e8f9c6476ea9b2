' Converts user-authentication records from the V52 data objects into the V5211 data objects.
' CreateCollection builds a new destination list by passing each source record to ConvertItem with
' no target. MoveCollection instead overwrites selected entries that already exist in a
' destination list. ConvertItem hands the settings block to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down to
' ConvertAuthUserSetting, which uses it to rewrite "BlackOnly" copy and print limits; oAppOption
' is passed along but no shown method reads it.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V52tov5211.UserAuth
Public Class CUser
	''' <summary>
	''' コレクション変換
	''' </summary>
	''' <param name="sourceList">変換前オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
											ByVal oAppOption As AppOption.CAppOption, _
											ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CUserInfoCollection
		' The result keeps the source order, and an empty source gives an empty list.
		Dim destList As New DataObjectV5211.Device.UserAuth.CUserInfoCollection

		'コレクションの内容を変換
		For Each info As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
			' Passing Nothing as the target makes ConvertItem allocate a new item. A Nothing
			' source entry adds Nothing to the list.
			destList.Add(ConvertItem(info, Nothing, oAppOption, IsMonochrome))
		Next info

		Return destList
	End Function

	''' <summary>
	''' Overwrites destination entries from intStartIndex onward whose flag is Modified or Appended.
	''' They are paired in order with source entries flagged Registered, Deleted or Modified, and
	''' the method returns the number of pairs converted. Example: destination flags from the start
	''' are [Registered, Modified, Appended] at indexes 0..2, and source flags are [Modified,
	''' Appended, Registered]. Slots 1 and 2 are recorded, the first source item goes into slot 1,
	''' the Appended source item is skipped, the third goes into slot 2, and the result is 2.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
											ByRef destList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
											ByVal intStartIndex As Integer, _
											ByVal oAppOption As AppOption.CAppOption, _
											ByVal IsMonochrome As Boolean) As Integer
		' Holds absolute destination indexes. It stays Nothing until the first match, then grows
		' by one slot per match.
		Dim intDestIndexList() As Integer = Nothing
		Dim intIndex As Integer
		Dim intDestIndexNo, intSourceIndexNo As Integer

		intDestIndexNo = 0
		intSourceIndexNo = 0

		With destList
			'intStartIndexを開始位置として保存先リスト数までのループ
			If intStartIndex <= .Count - 1 Then
				For intIndex = intStartIndex To .Count - 1
					'データ更新と新規登録の位置を退避する
					Select Case .Item(intIndex).EditFlag
						Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
							 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
							ReDim Preserve intDestIndexList(intDestIndexNo)
							intDestIndexList(intDestIndexNo) = intIndex
							intDestIndexNo = intDestIndexNo + 1
					End Select
				Next

				'退避したデータ更新と新規登録対象データの分だけループ
				If intDestIndexNo > 0 Then
					For Each sourceItem As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
						' Stops once every recorded slot has been filled, so further qualifying
						' source items are ignored. If fewer source items qualify, the remaining
						' slots keep their old contents.
						If intSourceIndexNo >= intDestIndexNo Then
							Exit For
						End If
						Select Case sourceItem.EditFlag
							Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, _
								 DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted, _
								 DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
								' The return value is discarded. Because a target object is given,
								' ConvertItem writes into that existing list item.
								ConvertItem(sourceItem, .Item(intDestIndexList(intSourceIndexNo)), oAppOption, IsMonochrome)
								intSourceIndexNo = intSourceIndexNo + 1
						End Select
					Next
				End If
			End If
		End With

		' This count is never larger than the number of recorded slots.
		Return intSourceIndexNo
	End Function

	''' <summary>
	''' アイテム変換
	''' </summary>
	''' <param name="source">変換元オブジェクト</param>
	''' <param name="dest">変換先オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, _
									   ByVal dest As DataObjectV5211.Device.UserAuth.CUserInfo, _
									   ByVal oAppOption As AppOption.CAppOption, _
									   ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CUserInfo
		Dim k As Integer

		' A Nothing source leaves any supplied target untouched.
		If source Is Nothing Then
			Return Nothing
		End If

		If dest Is Nothing Then
			dest = New DataObjectV5211.Device.UserAuth.CUserInfo
		End If

		With dest
			' The settings object is always replaced with a newly built one, even when an existing
			' target was supplied.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

			If Not source.UserAuthData Is Nothing Then
				' Unlike AuthCounter, UserAuthData is not recreated; the fields are written into
				' the object the target already holds. For any method other than "CardAuth",
				' nothing is copied, so the target keeps its previous values.
				With .UserAuthData
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						'カードタイプが"CardAuth"の場合のみセット
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType
					End If
				End With
			End If

			If Not source.AuthCounter Is Nothing Then
				' A new counter object replaces any existing one on the target. When the source
				' has no counters, the target's AuthCounter is left as it was.
				.AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo

					.UserType = source.AuthCounter.UserType

					' k is reused for each of the five lists. Every list is rebuilt from scratch
					' in source order, so an empty source list yields an empty collection.
					k = 0
					.TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For k = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(k), Nothing))
					Next
					.CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For k = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(k), Nothing))
					Next
					.PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For k = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(k), Nothing))
					Next
					.ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For k = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(k), Nothing))
					Next

					.TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
					For k = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(k), Nothing))
					Next

				End With
			End If

			' The edit flag goes through Common.CCommon.GetEditFlag rather than being assigned
			' directly, because the V52 and V5211 flag types differ.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest
	End Function

	''' <summary>
	''' アイテム変換
	''' </summary>
	''' <param name="source">変換元オブジェクト</param>
	''' <param name="dest">変換先オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
												  ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
												  ByVal oAppOption As AppOption.CAppOption, _
												  ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
		' dest is ByRef, so a caller's variable that held Nothing receives the new object.
		' ConvertItem passes a literal Nothing and relies on the return value.
		If dest Is Nothing Then
			dest = New DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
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

			' ColorSend and FunctionLimit are filled in on the sub-objects dest already holds, not
			' replaced.
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			With .FunctionLimit
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

				' On a colour device both limits are copied as they are. On a monochrome device
				' only "BlackOnly" is rewritten; for example, an EnableCopy2 of "BlackOnly"
				' becomes "All" and any other value is copied unchanged. The scan and fax limits
				' below are copied in both cases.
				If IsMonochrome = False Then
					.EnableCopy2 = source.FunctionLimit.EnableCopy2
					.EnablePrint2 = source.FunctionLimit.EnablePrint2
				Else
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
				End If

				.EnableScan2 = source.FunctionLimit.EnableScan2
				.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
			End With
		End With

		Return dest
	End Function

	''' <summary>
	''' アイテム変換
	''' </summary>
	''' <param name="source">変換元オブジェクト</param>
	''' <param name="dest">変換先オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
											  ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
		' Copies only the counter type and its count; a supplied target is overwritten in place.
		If dest Is Nothing Then
			dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function

	''' <summary>
	''' アイテム変換
	''' </summary>
	''' <param name="source">変換元オブジェクト</param>
	''' <param name="dest">変換先オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
											  ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
		' Copies only the size code and its count; a supplied target is overwritten in place.
		If dest Is Nothing Then
			dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
		End If

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function
End Class
End Namespace
