' Converts user authentication records from the V70 data objects into their V421 counterparts.
' CreateCollection builds a new destination list from every source item, while MoveCollection
' writes converted items into existing destination slots chosen by edit flag. Both send each item
' through ConvertItem. ConvertItem builds the user setting with ConvertAuthUserSetting, copies
' card authentication data, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and adds the refer-licence settings. Every method is shared, and no state is
' kept between calls.
Option Strict Off
Option Explicit On

Imports CUserInfoDefinition = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfo
Imports CAuthUserSettingDefinition = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting

Imports CUserInfoDefinitionV421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo
Imports CAuthUserSettingDefinitionV421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting


Namespace V70toV421.UserAuth
	
	'''*****************************************************************************
	'''<summary>CUserのデータコンバートを行う</summary>
	'''<remarks></remarks>
	'''<par>履歴</par>
	'''<list type="table">
	'''<listheader>
	'''<term>Version</term>
	'''<term>更新年月日</term>
	'''<term>変更者</term>
	'''<term>変更内容</term>
	'''</listheader>
	'''<item>
	'''<term>v4.2.10</term>
	'''<term>2014/09/16</term>
	'''<term>Spec Change　#5728 </term>
	'''<term>所謂　Spec Changeでした</term>
	'''</item>
	'''</list>
	'''<par><b>要件</b></par>
	'''<list type="table">
	'''<listheader>
	'''<term>Version</term>
	'''<term>要件No.</term>
	'''<term>作成者</term>
	'''<term>作成日</term>
	'''<term>内容</term>
	'''</listheader>
	'''<item>
	'''<term>v4.2.10</term>
	'''<term></term>
	'''<term>Spec Change　#5728 </term>
	'''<term>2014/09/16</term>
	'''<term></term>
	'''</item>
	'''</list>
	'''*****************************************************************************
	Public Class CUser
		'メモ
		'	利用してる項目
		'		EditFlag
		'		CoverdUserName　名前かぶりエラーメッセージで使用
		'		AuthUserSetting　　これの定義が両方でちがう。
		'		IsExecuteCounterClear
		'		AuthUserSetting
		'		UserAuthData 
		'		AuthCounter
		'
		'	単ｸﾗス処理が必要
		'		AuthUserSetting 



#Region "プロパティ"
#End Region

#Region "メソッド"

		''' <summary>
		'''データコレクションをコンバートする
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfoCollection
			' The result is always a new list with one entry per source item, in source order, so
			' an empty source gives an empty list.
			Dim destList As DataObjectV421.Device.UserAuth.CUserInfoCollection
			destList = New DataObjectV421.Device.UserAuth.CUserInfoCollection

			Dim sourceItem As DataObjectV70.Device.UserAuth.CUserInfo
			For Each sourceItem In sourceList
				' A Nothing destination makes ConvertItem create a fresh V421 object for each
				' item. For a Nothing source item ConvertItem returns Nothing, and that result is
				' what gets passed to Add.
				destList.Add(CUser.ConvertItem(sourceItem, Nothing, oAppOption))
			Next
			Return destList
		End Function

		''' <summary>
		'''データコレクションをコンバートする
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			Dim sourceItem As DataObjectV70.Device.UserAuth.CUserInfo
			' aryList holds the destination indexes that may be overwritten. It starts as Nothing
			' and grows by one element per match through ReDim Preserve, with intCount as its
			' length.
			Dim aryList As Integer() = Nothing
			Dim intCount As Integer = 0
			' intListCount counts the items actually written and is the return value.
			Dim intListCount As Integer = 0

			' When intStartIndex is beyond the last index of destList, nothing is converted and
			' 0 is returned.
			If intStartIndex <= destList.Count - 1 Then
				Dim intIndex As Integer
				'開始Indexから有効データをアレイに登録する
				For intIndex = intStartIndex To destList.Count - 1
					' Only destination slots whose edit flag is Modified are collected, and all
					' other slots stay untouched.
					Select Case destList(intIndex).EditFlag
						Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
							ReDim Preserve aryList(intCount)
							aryList(intCount) = intIndex
							intCount += 1
					End Select
				Next

				If intCount > 0 Then
					' Matching source items are paired in order with the collected slots. For
					' example, with start 2 and destination flags Modify, Add, LevelModify, Modify
					' at indexes 2 to 5, aryList is {2, 4, 5}, so the first three matching sources
					' overwrite indexes 2, 4 and 5, and any further matching sources are not written.
					For Each sourceItem In sourceList
						' Source items flagged Registered or Modified are consumed in order. Items
						' with any other flag are skipped without using up a slot.
						Select Case sourceItem.EditFlag
							Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
								' Stopping once every collected slot is filled keeps the returned
								' count at or below intCount.
								If intListCount >= intCount Then Exit For
								' The existing destination object is passed in, so ConvertItem
								' fills it in place rather than replacing the list entry. The
								' returned reference is that same object and is not needed.
								CUser.ConvertItem(sourceItem, destList(aryList(intListCount)), oAppOption)
								intListCount += 1
						End Select
					Next
				End If
			End If

			' The count is 0 when the start index is past the end, when no slot is Modified, or
			' when no source item matches.
			Return intListCount
		End Function

		''' <summary>
		'''データ項目をコンバートする
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV421.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfo
			' A Nothing source returns Nothing and leaves any given dest unchanged.
			If source Is Nothing Then Return Nothing

			If dest Is Nothing Then
				dest = New DataObjectV421.Device.UserAuth.CUserInfo
			End If

			With dest
				' The setting is always rebuilt from a Nothing destination, so any setting already
				' on dest, including one reached through MoveCollection, is replaced by a new
				' object.
				.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				'認証設定
				If Not source.UserAuthData Is Nothing Then
					' Card data is written into dest's existing UserAuthData object. For any
					' method other than CardAuth, that object keeps its earlier values.
					With .UserAuthData
						'カード認証は、データを書き換える
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This must run after the setting is rebuilt above, otherwise the new
							' setting would lose the copied card data.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				'カウンタ
				If Not source.AuthCounter Is Nothing Then
					' A new counter object replaces any existing one, so the lists below hold only
					' converted source counters. When the source has no counter, dest's counter is
					' left as it was.
					.AuthCounter = New DataObjectV421.Device.UserAuth.Parameter.CAuthCounter

					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer = 0

						'総累計
						.TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
						' Each list is copied index by index in source order, and an empty source
						' list leaves an empty destination list.
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						'コピー
						.CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						'プリント
						.PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						'スキャン
						.ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						'総サイズ
						.TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With


				End If

				'ユーザー参照権限　(V70->V421)
				' この形式で存在するデータをコピー
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' Level values are read from the source setting but written into the setting
					' just rebuilt on dest.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				' 強制20コ
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim ref As DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' Twenty group entries numbered "1" to "20" are appended without reading the
					' source group settings. Because the setting was newly built above, converting
					' the same dest again does not add to an earlier list.
					For cnt As Integer = 1 To 20
						ref = New DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
						ref.ReferGroupNo = cnt.ToString
						.ReferGroupList.Add(ref)
					Next
				End With

				' The edit flag goes through the shared helper because the source holds a V70 enum
				' value and dest needs a V421 one.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function


		''' <summary>
		'''ユーザー設定をコンバートする
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
			' dest is ByRef, so a caller passing a Nothing variable also receives the new object.
			' source is used without a check and must not be Nothing.
			If dest Is Nothing Then
				dest = New DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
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

				'内部カウンタのLimit
				With .TotalPrint
					' Only the limit and its on switch are carried over for the total print
					' counter.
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

				' This copy, and the IsPrint copies above, are overwritten with True at the end of
				' the FunctionLimit block.
				.ColorSend.IsSend = source.ColorSend.IsSend

				'2006/11/16機能制限：カラー送信、カラー印刷、Ｂ＆Ｗ印刷は固定値（設定UI側で対応）

				'機能制限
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

					'特例処理。Onをtrue、offをfalseへ変換
					With source.FunctionLimit
						' The string fields override the boolean copies just made for print, print
						' send, copy, scan and fax send. Only the exact value "Off" gives False
						' and any other value gives True. For example, EnableCopy2 "On" sets
						' IsEnableCopy True even when the source IsEnableCopy is False. Inside
						' this With the dot refers to the source, hence the explicit dest prefix.
						If .EnablePrint2 = "Off" Then
							dest.FunctionLimit.IsEnablePrint = False
						Else
							dest.FunctionLimit.IsEnablePrint = True
						End If

						If .EnablePrintSend2 = "Off" Then
							dest.FunctionLimit.IsEnablePrintSend = False
						Else
							dest.FunctionLimit.IsEnablePrintSend = True
						End If

						If .EnableCopy2 = "Off" Then
							dest.FunctionLimit.IsEnableCopy = False
						Else
							dest.FunctionLimit.IsEnableCopy = True
						End If

						If .EnableScan2 = "Off" Then
							dest.FunctionLimit.IsEnableScan = False
						Else
							dest.FunctionLimit.IsEnableScan = True
						End If

						If .EnableFaxSend2 = "Off" Then
							dest.FunctionLimit.IsEnableFaxSend = False
						Else
							dest.FunctionLimit.IsEnableFaxSend = True
						End If

					End With
					' These three flags end up True whatever the source held. The other function
					' limits, such as box and USB read, keep their copied values.
					dest.ColorSend.IsSend = True
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True

				End With

				'マシン上限
				With .BoxNumberLimit
					' Both the boolean and value forms of the box limit are copied, since dest
					' exposes each pair separately.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With
			Return dest
		End Function


		''' <summary>
		'''タイプカウンタをコンバートする
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
			' As in the other converters, dest is ByRef and is created when Nothing. Only the
			' counter type and count are carried over.
			If dest Is Nothing Then
				dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		'''サイズカウンタをコンバートする
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
			' The size counter is converted the same way, copying only the size code and count.
			If dest Is Nothing Then
				dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function


#End Region

#Region "メソッド　完全互換タイプ"
#End Region

#Region "メソッド　内部使用"
#End Region

	End Class

End Namespace
