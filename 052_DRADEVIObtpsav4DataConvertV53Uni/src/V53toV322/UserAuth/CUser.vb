' Converts V53 authenticated-user records into V322 user records, using create and move paths like
' those of the track converter. CreateCollection converts every source item into a new list, and
' MoveCollection overwrites reusable slots of an existing V322 list. ConvertItem builds the user
' setting through ConvertAuthUserSetting, copies card authentication data and usage counters, adds
' a fixed set of refer groups and maps the edit flag. The application option object is passed
' along every path down to ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth


Namespace V53toV322.UserAuth

Public Class CUser
	''' <summary>
	''' Every source item is converted into a newly allocated V322 record, one output per input and
	''' in source order.
	''' </summary>
	Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
		Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
	
		For Each info As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
			dest.Add(ConvertItem(info, Nothing, oAppOption))
		Next
		
		Return dest
	End Function
	
	''' <summary>
	''' Returns the number of slots overwritten. Slots are entries at or after intStartIndex whose
	''' V322 flag is Appended or Deleted. Source items flagged Registered, Appended or Modified fill
	''' them in ascending order; unlike the track converter, Deleted source items are skipped.
	''' Example: with slots 3 and 7, sources Appended, Deleted, Modified, Registered fill 3 and 7
	''' from the first and third items, stop at the fourth, and return 2.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection _
										, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection _
										, ByVal intStartIndex As Integer _
										, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
		Dim Index As Integer
		Dim NewDataCount As Integer = 0
		Dim sesrchNo() As Integer = Nothing
		Dim searchCnt As Integer = 0
		With destList
			' Nothing is matched unless at least one item lies at or after intStartIndex. When
			' intStartIndex is past the last index, the function returns 0.
			If intStartIndex < .Count Then
				'DBに存在する数以降から追加された項目をチェックし
				'削除項目の場合は移行元データをNo順に検索開始してからみ追加する
				For Index = intStartIndex To .Count - 1
					Select Case .Item(Index).EditFlag
						'変更なし、削除なし、以外は一括比較対象
						Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
							' Grows by one element per slot found. It stays Nothing when none is
							' found, and the searchCnt check keeps it from being read in that
							' case.
							ReDim Preserve sesrchNo(searchCnt)
							sesrchNo(searchCnt) = Index
							searchCnt += 1
					End Select
				Next
				
				If 0 < searchCnt Then
					'一括比較対象がいれば一括比較
					For Each infoSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
						Select Case infoSource.EditFlag
								'追加された項目が見つかっていれば追加
							Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
								' The limit test runs only for accepted flags, so skipped source
								' items never end the loop.
								If NewDataCount >= searchCnt Then Exit For
								' The existing slot object is passed as dest and filled in place,
								' so the list keeps its length and order.
								ConvertItem(infoSource, .Item(sesrchNo(NewDataCount)), oAppOption)
								NewDataCount += 1
						End Select
					Next
				End If
				
			End If
		End With
		Return NewDataCount
	End Function	
	
	''' <summary>
	''' Returns Nothing for a Nothing source. AuthUserSetting is always replaced by a new object
	''' built from the source. UserAuthData is written into the object dest already holds, and only
	''' for card authentication with a Felica or Mifare card type; any other method or card type
	''' leaves dest.UserAuthData as it was.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
		If source Is Nothing Then Return Nothing

		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
		End If
		
		With dest
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			If Not source.UserAuthData Is Nothing Then
				With .UserAuthData
					Select Case source.UserAuthData.DeviceAuthMethod
						Case "CardAuth"
							Select Case source.UserAuthData.CardType
								Case "Felica", "Mifare"
									.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
									.AuthNo = source.UserAuthData.AuthNo
									.AuthDataSize = source.UserAuthData.AuthDataSize
									.AuthData = source.UserAuthData.AuthData
									.CardType = source.UserAuthData.CardType
									' This runs after AuthUserSetting was replaced above, so the
									' card data lands in the new setting; placing it before that
									' assignment would lose it.
									dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
							End Select

					End Select
				End With
			End If
			
			If Not source.AuthCounter Is Nothing Then
				' AuthCounter is rebuilt only when the source has one; otherwise a reused slot
				' keeps its former counters.
				.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					Dim i As Integer = 0
					.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
					' The source counter lists are read without a check and must not be Nothing.
					' Entries are copied in index order.
					For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
					Next i
					
					.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
					Next i
					
					.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
					Next i
					
					.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
					Next i

					.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection
					For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
					Next i

				End With	
			End If

			'V30時代にコンバートロジック誤り(個別でなく共通を参照している)で保持していないロジックにしていた
			'当面は保持していないロジックで出力
			With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
				 ' Only the level settings come from the source. The group list below takes
				 ' nothing from the source.
				 .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				 .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
				Dim Index As Integer
				' Appends twenty groups numbered '1' to '20', stored as strings and carrying no
				' other data. AuthUserSetting is rebuilt on every call, so repeated moves do not
				' pile groups up on one object.
				For Index = 1 To 20
					Dim ReferGroupData As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup
					ReferGroupData.ReferGroupNo = Index.ToString
					.ReferGroupList.Add(ReferGroupData)
				Next
			End With
			
			.EditFlag  = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV322.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function
	
	''' <summary>
	''' Copies the user setting field by field into dest, or into a new object when dest is Nothing.
	''' Five function switches are then reset from the V53 string fields. The colour-send,
	''' colour-print and black-and-white print permissions are forced on, regardless of the values
	''' copied just above.
	''' </summary>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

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
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				'V53時代に「カラー送信」「フルカラープリント」「白黒プリント」機能が追加されたため
				'設定はV53データに保持しているが、デバイスでは誰も送信できない状態になっていることへの対応
				Dim sourceAppOption As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
				' Each of the five switches is False only for the exact string 'Off'; any other
				' value, including Nothing or an empty string, gives True. Example: EnablePrint2
				' 'Off' and EnableCopy2 'BlackOnly' give IsEnablePrint False and IsEnableCopy
				' True. Box, manual address input and scan-to-USB keep their copied values.
				If sourceAppOption.EnablePrint2 = "Off" Then
					dest.FunctionLimit.IsEnablePrint = False
				Else
					dest.FunctionLimit.IsEnablePrint = True
				End If
				If sourceAppOption.EnablePrintSend2 = "Off" Then
					dest.FunctionLimit.IsEnablePrintSend = False
				Else
					dest.FunctionLimit.IsEnablePrintSend = True
				End If
				If sourceAppOption.EnableCopy2 = "Off" Then
					dest.FunctionLimit.IsEnableCopy = False
				Else
					dest.FunctionLimit.IsEnableCopy = True
				End If
				If sourceAppOption.EnableScan2 = "Off" Then
					dest.FunctionLimit.IsEnableScan = False
				Else
					dest.FunctionLimit.IsEnableScan = True
				End If
				If sourceAppOption.EnableFaxSend2 = "Off" Then
					dest.FunctionLimit.IsEnableFaxSend = False
				Else
					dest.FunctionLimit.IsEnableFaxSend = True
				End If
				' These overwrite the IsSend and IsPrint values copied earlier, so every converted
				' setting carries all three permissions enabled.
				dest.ColorSend.IsSend = True
				dest.ColorPrint.IsPrint = True
				dest.BwPrint.IsPrint = True
			End With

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
	''' Copies counter type and value, allocating dest when it is Nothing. ConvertItem always passes
	''' Nothing, so each call yields a new counter.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function
	
	''' <summary>
	''' Copies size code and count under the same allocation rule as ConvertTypeCounter.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function
	
End Class
End Namespace
