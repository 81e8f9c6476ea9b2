' Converts user-authentication records from the V50 data objects into their V41 counterparts,
' either as a new collection or by overwriting chosen entries of an existing one. CreateCollection
' and MoveCollection both pass each record to ConvertItem. ConvertItem rebuilds the user setting
' through ConvertAuthUserSetting and the counters through ConvertTypeCounter and
' ConvertSizeCounter. The application option object is passed down every call, and the code reads
' it only when a V50 function permission string equals "BlackOnly". V50 fields with no V41
' equivalent are folded into existing V41 fields; for example, the per-function permission strings
' become the V41 boolean function flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V50toV41.UserAuth

	Public Class CUser

#Region " public static methods"

		''' <summary>
		''' Produces one V41 entry per source entry, in the same order, each built on a new object.
		''' A null entry in the source list makes ConvertItem return Nothing, and that Nothing is
		''' added as it is.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
												ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.UserAuth.CUserInfoCollection
			Dim destList As New DataObjectV41.Device.UserAuth.CUserInfoCollection

			For Each sourceData As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(sourceData, Nothing, oAppOption))
			Next

			Return destList
		End Function

		''' <summary>
		''' Overwrites existing V41 entries in place instead of appending, so destList keeps its
		''' length. Returns the number of entries overwritten, which is zero when intStartIndex is
		''' at or past destList.Count or when no destination entry from there on is flagged Appended
		''' or Modified.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
											  ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
											  ByVal intStartIndex As Integer, _
											  ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			Dim i As Integer

			Dim intIndex() As Integer = Nothing
			Dim intCount As Integer = 0

			Dim changedCount As Integer = 0
			' Example: destination flags Registered, Appended, Modified, Registered with
			' intStartIndex 0 give intIndex {1, 2}. With three qualifying source entries, the
			' first two overwrite slots 1 and 2 and the method returns 2.
			If (intStartIndex < destList.Count) Then
				For i = intStartIndex To destList.Count - 1
					' Only destination slots flagged Appended or Modified can be targets. Their
					' indices are collected in ascending order, and intIndex grows by one element
					' for each.
					Select Case destList(i).EditFlag
						Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
						Case Else
							Continue For
					End Select
					ReDim Preserve intIndex(intCount)
					intIndex(intCount) = i
					intCount += 1
				Next
				If (intCount > 0) Then
					' The nth source entry flagged NoEdited, NewEdited or OldEdited is written
					' into the nth collected position. Such source entries past the last collected
					' position are left out.
					For Each sourceData As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
						Select Case sourceData.EditFlag
							Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
								' A source entry whose flag is not Registered, Appended or
								' Modified is skipped without using up a slot.
								If changedCount >= intCount Then Exit For
								' ConvertItem writes into the existing destination object, so its
								' return value is not needed here.
								ConvertItem(sourceData, destList(intIndex(changedCount)), oAppOption)
								changedCount += 1
						End Select
					Next
				End If
			End If

			Return changedCount
		End Function

		''' <summary>
		''' Returns Nothing for a null source; otherwise it fills dest, creating dest when null, and
		''' returns it. With an existing dest, AuthUserSetting is always replaced by a newly built
		''' object. UserAuthData and AuthCounter are rewritten only when the source carries card
		''' authentication or a counter.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.UserAuth.CUserInfo
			If (source Is Nothing) Then
				Return Nothing
			End If
			If (dest Is Nothing) Then
				dest = New DataObjectV41.Device.UserAuth.CUserInfo
			End If
			With dest
				' This must run before the later blocks, because the card data copy and the
				' refer-licence settings below write into the object assigned here. Assigning it
				' afterwards would discard those writes.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				If (source.UserAuthData IsNot Nothing) Then
					With .UserAuthData
						' Only card authentication is carried over. For any other method the
						' destination's UserAuthData is left unchanged, and the card data in the
						' user setting is not copied.
						If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							'一回逆変換
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If
				' A new counter object replaces any existing one, and each of its five lists is
				' rebuilt item by item. An empty source list gives an empty list, because the loop
				' then runs from 0 to -1.
				If (source.AuthCounter IsNot Nothing) Then
					.AuthCounter = New DataObjectV41.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						Dim i As Integer
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						i = 0
						.TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next
						.CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next
						.PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next
						.ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next
						.TotalSizeCounterList = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				' From the source's refer licence, only the level setting is copied.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim rgnCount As Integer
					Dim tmpRgn As DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' The group list is not taken from the source. Twenty groups are appended,
					' numbered with the strings "1" through "20", and no other group fields are
					' set.
					For rgnCount = 1 To 20
						tmpRgn = New DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
						tmpRgn.ReferGroupNo = rgnCount.ToString
						.ReferGroupList.Add(tmpRgn)
					Next
				End With
				' The edit flag enums differ between the two versions, so the mapping is handed to
				' the shared common converter.
				.EditFlag = bt.psa.v4.DataConvertV50.UnityToUnity.V50toV41.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' dest is ByRef, so a caller passing a null variable gets it set to the new object as well
		''' as returned; ConvertItem passes Nothing and keeps only the return value. Several copied
		''' values are overwritten further down, so the order of the statements decides the result.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
			If (dest Is Nothing) Then
				dest = New DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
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
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					' V41 has no fax-only setting for manual address input, so "FaxOnly" becomes
					' "Off". Every other value passes through unchanged.
					If (source.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
						.EnableAddressManualInput = "Off"
					Else
						.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					End If
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					'一回逆変換
					With source.FunctionLimit
						' These five checks overwrite the booleans copied above, using the V50
						' string settings. "All" gives True, "BlackOnly" gives the value of
						' BulkFunctionConvertBluckOnlyIsTrue, and anything else gives False.
						' Example: EnableCopy2 "BlackOnly" with that option False makes
						' IsEnableCopy False, even if the source's IsEnableCopy was True.
						' IsEnableBox is not touched.
						If (.EnablePrint2 = "BlackOnly") Then
							If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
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
							If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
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
							If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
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
							If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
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
							If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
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
					' These three permissions are forced to True after the copies above. As a
					' result, the source's ColorSend.IsSend, ColorPrint.IsPrint and
					' BwPrint.IsPrint values never reach the result.
					dest.ColorSend.IsSend = True
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True

				End With
				' Both pairs of limit fields are copied as they are, without relating one to the
				' other.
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
		''' Creates dest when it is null and copies the counter type and count. source must not be
		''' null, because it is read without a check.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
			If (dest Is Nothing) Then
				dest = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Works like ConvertTypeCounter, copying the size code and count into dest, which is
		''' created when null.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
			If (dest Is Nothing) Then
				dest = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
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
