' Converts user-auth user records from the V53 data objects into V5.11 ones. ConvertItem builds or
' refills one V5.11 user: ConvertAuthUserSetting produces the settings, card authentication data
' and counters are copied when present, twenty refer-group entries are added, and the edit flag is
' mapped through CCommon.GetEditFlag. CreateCollection converts a whole list into new items.
' MoveCollection writes source items into existing destination items flagged Appended or Modified
' and returns how many it wrote. The app option passed through every call decides whether
' "BlackOnly" function settings become on or off.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53tov511s.Common

Namespace V53tov511s.UserAuth
	''' <summary>
	''' ユーザー情報変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser
		''' <summary>
		'''ユーザー情報コレクションを作成する
		''' </summary>
		''' <param name="sourceList">変換元ユーザー情報コレクション</param>
		''' <returns>変換先ユーザー情報コレクション</returns>
		''' <remarks>変換元ユーザー情報コレクションの情報を変換先ユーザー情報コレクションに設定する</remarks>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfoCollection
			' Each source user becomes a new destination user in the same order, and oAppOption is
			' passed on unchanged.
			Dim destList As New DataObjectV511s.Device.UserAuth.CUserInfoCollection

			For Each sInfo As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(sInfo, Nothing, oAppOption))
			Next

			Return destList
		End Function
		''' <summary>
		'''ユーザー情報コレクションを移動する
		''' </summary>
		''' <param name="sourceList">変換元ユーザー情報コレクション</param>
		''' <param name="destList">変換先ユーザー情報コレクション</param>
		''' <param name="intStartIndex">開始位置インデックス</param>
		''' <returns>処理件数</returns>
		''' <remarks>変換元ユーザー情報コレクションの情報を変換先ユーザー情報コレクションに設定する</remarks>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection _
														, ByRef destList As DataObjectV511s.Device.UserAuth.CUserInfoCollection _
														, ByVal intStartIndex As Integer _
														, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			' alTargetList collects the destination indexes to overwrite, intArrCount counts them,
			' and intOutCount counts the users written.
			Dim intIdx As Integer
			Dim alTargetList() As Integer = Nothing
			Dim intOutCount As Integer = 0
			Dim intArrCount As Integer = 0
			Dim bInfo As DataObjectV53.Device.UserAuth.CUserInfo
			With destList
				' Nothing is collected unless the start index is at most the last index, so a start
				' index past the last index returns 0.
				If intStartIndex < .Count Then
					' Collects the indexes of destination users flagged Appended or Modified, from
					' intStartIndex on, growing the array by one element each time.
					For intIdx = intStartIndex To .Count - 1
						Select Case .Item(intIdx).EditFlag
							Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve alTargetList(intArrCount)
								alTargetList(intArrCount) = intIdx
								intArrCount = intArrCount + 1
						End Select
					Next

					' If no slot is found, the source is not read and 0 is returned.
					If intArrCount > 0 Then
						For Each bInfo In sourceList
							Select Case bInfo.EditFlag
								' Unlike the track conversion, Deleted source users are also
								' written into slots, in source order. Example: with slots {4, 7}
								' and source flags Registered, Deleted, Appended, Modified, slot 4
								' gets the Deleted user and slot 7 the Appended one. The Modified
								' user then stops the loop, and 2 is returned.
								Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
									, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified _
									, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
									If intOutCount >= intArrCount Then Exit For
									' The slot's object is refilled in place, so parts the source
									' lacks, such as a non-card UserAuthData or a missing counter,
									' keep the slot's old values.
									ConvertItem(bInfo, .Item(alTargetList(intOutCount)), oAppOption)
									intOutCount = intOutCount + 1
							End Select
						Next
					End If
				End If
			End With

			Return intOutCount
		End Function
		''' <summary>
		'''ユーザー情報を変換する
		''' </summary>
		''' <param name="source">変換元ユーザー情報</param>
		''' <param name="dest">出力先ユーザー情報</param>
		''' <returns>変換後ユーザー情報</returns>
		''' <remarks>変換元ユーザー情報の情報を出力先ユーザー情報に設定し返します</remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo _
													 , ByVal dest As DataObjectV511s.Device.UserAuth.CUserInfo _
													 , ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfo
			' A Nothing source returns Nothing without touching dest.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.CUserInfo()

			With dest
				' The settings object is replaced by a new one on each call, so the later writes
				' to dest.AuthUserSetting land on that new object.
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				If Not source.UserAuthData Is Nothing Then
					With dest.UserAuthData
						' Authentication data is copied only for card authentication. For any
						' other method, or a missing UserAuthData, dest.UserAuthData is left as it
						' was. It is written in place, so dest must already hold one.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' The card data goes onto the new settings object made above, so this
							' step must come after ConvertAuthUserSetting.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If Not source.AuthCounter Is Nothing Then
					' A new counter replaces any old one, and each list is rebuilt, so entries
					' never accumulate on a reused dest.
					.AuthCounter = New DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter()
					With dest.AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim intIdx As Integer

						.TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intIdx = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIdx), Nothing))
						Next
						.CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intIdx = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIdx), Nothing))
						Next
						.PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intIdx = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIdx), Nothing))
						Next
						.ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intIdx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIdx), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection()
						For intIdx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIdx), Nothing))
						Next
					End With
				End If

				' The refer level is copied here rather than in ConvertAuthUserSetting.
				' ReferLicence and its two settings objects must already exist on both sides.
				With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim Id As Integer = 0
					' Adds groups numbered "1" to "20" as strings, with only ReferGroupNo set.
					' They go onto this call's new settings object, so additions from earlier
					' conversions of the same dest are not carried over.
					For Id = 1 To 20
						Dim ref As New DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
						ref.ReferGroupNo = Id.ToString
						.ReferGroupList.Add(ref)
					Next
				End With

				' The edit flag is mapped last, after all the data is in place.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function
		''' <summary>
		'''ユーザー認証設定情報を変換する
		''' </summary>
		''' <param name="source">変換元ユーザー認証設定情報</param>
		''' <param name="dest">出力先ユーザー認証設定情報</param>
		''' <returns>変換後ユーザー認証設定情報</returns>
		''' <remarks>変換元ユーザー認証設定情報の情報を出力先ユーザー認証設定情報に設定し返します</remarks>
		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
			' dest is created when it is Nothing and written back through ByRef. ConvertItem
			' passes Nothing, so each of its calls yields a new object.
			If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting()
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
					' The Boolean copies for print, scan, print-send, copy and fax-send are
					' overwritten below from the string settings. Only box and the flags after
					' EnableAddressManualInput keep their copied values.
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					' "FaxOnly" is turned into "Off"; every other value, Nothing included, is
					' copied as is.
					If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
						.EnableAddressManualInput = "Off"
					Else
						.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					End If
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

					' Inside this block the With target is the source's FunctionLimit, so dest is
					' named explicitly for every write.
					With source.FunctionLimit
						' Each of the five string settings maps to a Boolean the same way. "All"
						' gives True, "BlackOnly" gives the app option's
						' BulkFunctionConvertBluckOnlyIsTrue, and anything else gives False.
						' Example: EnablePrint2 "BlackOnly" with the option False gives
						' IsEnablePrint False, and EnableCopy2 "All" gives IsEnableCopy True.
						' oAppOption is read only in a "BlackOnly" branch, so a Nothing option
						' fails only then.
						If .EnablePrint2 = "BlackOnly" Then
							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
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
							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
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
							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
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
							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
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
							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
								dest.FunctionLimit.IsEnableFaxSend = True
							Else
								dest.FunctionLimit.IsEnableFaxSend = False
							End If
						ElseIf .EnableFaxSend2 = "All" Then
							dest.FunctionLimit.IsEnableFaxSend = True
						Else
							dest.FunctionLimit.IsEnableFaxSend = False
						End If
						' After the function mapping, colour send, colour print and
						' black-and-white print are all forced on, replacing the values copied
						' from the source above.
						dest.ColorSend.IsSend = True
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					End With
				End With
				' All four box number limit fields are copied unchanged.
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
		'''カウンタを変換する
		''' </summary>
		''' <param name="source">変換元カウンタ情報</param>
		''' <param name="dest">出力先カウンタ情報</param>
		''' <returns>変換後カウンタ情報</returns>
		''' <remarks>変換元カウンタ情報の情報を出力先カウンタ情報に設定し返します</remarks>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
			' A new counter is made when dest is Nothing, then the counter type and count are
			' copied. The source must not be Nothing.
			If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter()
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		'''サイズカウンタを変換する
		''' </summary>
		''' <param name="source">変換元サイズカウンタ情報</param>
		''' <param name="dest">出力先サイズカウンタ情報</param>
		''' <returns>変換後サイズカウンタ情報</returns>
		''' <remarks>変換元サイズカウンタ情報の情報を出力先サイズカウンタ情報に設定し返します</remarks>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
			' Copies the size code and count into a new or given size counter. The source must not
			' be Nothing.
			If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter()
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class

End Namespace
