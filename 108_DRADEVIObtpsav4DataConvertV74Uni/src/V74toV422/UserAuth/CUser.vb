' Converts user-authentication records from the V74 data objects into the V422 data objects, field
' by field. CreateCollection builds a new destination list from every source user. MoveCollection
' instead overwrites existing destination entries that are flagged Modified or Deleted, starting
' at a given index. Both send each user through ConvertItem, which calls ConvertAuthUserSetting
' for the settings and ConvertTypeCounter or ConvertSizeCounter for each counter entry. The class
' holds no state, so these Shared methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DstCommonDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DstCollectionDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DstUserAuthDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV422.Common.CCommon

Namespace V74toV422.UserAuth
	Public Class CUser
		''' <summary>
		''' CUserオブジェクトのTo間リスト作成
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As DstCollectionDefine.CUserInfoCollection
			' Passing Nothing as the destination makes ConvertItem allocate a new item for each
			' source. A Nothing source entry makes ConvertItem return Nothing, and that value is
			' passed to Add as it is.
			Dim dest As New DstCollectionDefine.CUserInfoCollection
			For Each source As CUserInfo In sourceList
				dest.Add(ConvertItem(source, Nothing, oAppOption))
			Next
			Return dest
		End Function

		''' <summary>
		''' CUserオブジェクトの移し変え
		''' </summary>
		''' <param name="sourceList">移す元のCUserオブジェクト</param>
		''' <param name="destList">移す先のCUserオブジェクト</param>
		''' <param name="intStartIndex">移す先の開始インデックス</param>
		''' <returns>移した件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
											  ByRef destList As DstCollectionDefine.CUserInfoCollection, _
											  ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
			Dim source As CUserInfo
			' The array grows by one slot per matching destination index and stays Nothing when
			' none match, so the counter check below guards every read of it.
			Dim intEditDestIndex() As Integer = Nothing

			Dim intEditDestIndexCounter As Integer = 0
			Dim intSetCount As Integer = 0

			With destList
				' Only runs when the start index is at most the last item; otherwise nothing is
				' written and 0 is returned. Items flagged UPDATE or DELETE from the start index
				' onward are collected, in list order, as slots to overwrite.
				If intStartIndex <= .Count - 1 Then
					For intcounter As Integer = intStartIndex To .Count - 1
						Select Case .Item(intcounter).EditFlag
							Case DstCommonDefine.CEnumDefine.EEditFlag.Modified, DstCommonDefine.CEnumDefine.EEditFlag.Deleted
								ReDim Preserve intEditDestIndex(intEditDestIndexCounter)
								intEditDestIndex(intEditDestIndexCounter) = intcounter
								intEditDestIndexCounter += 1
						End Select
					Next
					If intEditDestIndexCounter > 0 Then
						' Source users fill the collected slots in order. Example: start index 0
						' and destination flags [Registered, Modified, Deleted] give slots {1, 2}.
						' Sources [Appended, Deleted, Modified, Registered] then go as follows:
						' the Appended one is written into slot 1, the Deleted one is skipped, the
						' Modified one is written into slot 2, and the loop exits at the
						' Registered one. The method returns 2.
						For Each source In sourceList
							Select Case source.EditFlag
								Case CEnumDefine.EEditFlag.Registered, _
								 CEnumDefine.EEditFlag.Appended, _
								 CEnumDefine.EEditFlag.Modified
									' Once every slot is filled, the remaining source users are
									' neither written nor counted, so the caller can only tell
									' from the return value how many were consumed.
									If intSetCount >= intEditDestIndexCounter Then Exit For
									' The existing destination item is passed in, so ConvertItem
									' overwrites it in place and the return value is not needed.
									' The slot's Modified or Deleted flag is then replaced by the
									' flag mapped from the source.
									ConvertItem(source, .Item(intEditDestIndex(intSetCount)), oAppOption)
									intSetCount += 1
							End Select
						Next
					End If
				End If
			End With
			Return intSetCount
		End Function

		''' <summary>
		''' Cuserオブジェクトの変換(型新→型旧)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DstCollectionDefine.CUserInfo, ByVal oAppOption As CAppOption) As DstCollectionDefine.CUserInfo

			' A Nothing source returns Nothing at once and leaves any passed destination
			' untouched.
			If source Is Nothing Then Return Nothing

			If dest Is Nothing Then dest = New DstCollectionDefine.CUserInfo

			With dest
				' A new settings object is always built here, because Nothing is passed as its
				' destination. Settings already on a reused destination are replaced rather than
				' merged, and the card data and refer-licence values below must be written after
				' this line.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				If Not source.UserAuthData Is Nothing Then
					' UserAuthData is not created in this method, so the destination must already
					' hold one.
					With .UserAuthData
						' Only card authentication data is copied. For any other method string,
						' the destination's UserAuthData keeps its previous values.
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

				' When the source has no counter, the destination's AuthCounter is left as it was.
				If Not source.AuthCounter Is Nothing Then
					.AuthCounter = New DstUserAuthDefine.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim counter As Integer = 0

						' Each counter list is replaced with a new collection before filling, so a
						' reused destination does not keep old entries.
						.TotalCounterList = New DstUserAuthDefine.CTypeCounterCollection

						For counter = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(counter), Nothing))
						Next

						.CopyCounterList = New DstUserAuthDefine.CTypeCounterCollection

						For counter = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(counter), Nothing))
						Next

						.PrintCounterList = New DstUserAuthDefine.CTypeCounterCollection

						For counter = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(counter), Nothing))
						Next

						.ScanFaxCounterList = New DstUserAuthDefine.CTypeCounterCollection

						For counter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(counter), Nothing))
						Next

						.TotalSizeCounterList = New DstUserAuthDefine.CSizeCounterCollection

						For counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(counter), Nothing))
						Next

					End With
				End If

				'5.0追加情報
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' These refer-level values go onto the settings object built from the source
					' above.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim referLicenceGroupVal As DstUserAuthDefine.CUserReferLicenceGroup
					' Twenty groups numbered "1" to "20" are appended after whatever
					' ReferGroupList already holds. Each group is otherwise left at its defaults,
					' and the source's group settings are not read.
					For i As Integer = 1 To 20
						referLicenceGroupVal = New DstUserAuthDefine.CUserReferLicenceGroup
						referLicenceGroupVal.ReferGroupNo = i.ToString()
						.ReferGroupList.Add(referLicenceGroupVal)
					Next
				End With

				' GetEditFlag maps the V74 flag to its V422 counterpart; the IsExecuteCounterClear
				' flag is copied unchanged.
				.EditFlag = GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' 認証共通設定オブジェクトの変換(型新→型旧)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
													  ByRef dest As DstUserAuthDefine.CAuthUserSetting, ByVal oAppOption As CAppOption) As DstUserAuthDefine.CAuthUserSetting

			' Because dest is ByRef, a caller variable holding Nothing also receives the new
			' object. ConvertItem passes the literal Nothing, so only the return value reaches it
			' there.
			If dest Is Nothing Then dest = New DstUserAuthDefine.CAuthUserSetting

			With dest
				' Unlike ConvertItem, this method has no Nothing check on source, so every source
				' member read below must exist.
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

				'機能制限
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

				' This copied value is later replaced by True in the 7.4 block below.
				.ColorSend.IsSend = source.ColorSend.IsSend

				With .FunctionLimit

					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox

					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

					'MMなし機種向け対応
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

					' 2.2.15 FMから追加されたデータの変換を追加
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					'4.0追加
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

					'7.4追加
					With source.FunctionLimit
						'SmartPhoneから→型旧にする際にOffならFalseをセットすること
						If (.EnablePrint2 = "Off") Then
							' The 7.4 string settings override the Boolean values copied just
							' above. Only the exact string "Off" gives False, and any other value
							' gives True. Example: IsEnablePrint False with EnablePrint2 "On" ends
							' up True.
							dest.FunctionLimit.IsEnablePrint = False
						Else
							dest.FunctionLimit.IsEnablePrint = True
						End If
						If (.EnablePrintSend2 = "Off") Then
							dest.FunctionLimit.IsEnablePrintSend = False
						Else
							dest.FunctionLimit.IsEnablePrintSend = True
						End If
						If (.EnableCopy2 = "Off") Then
							dest.FunctionLimit.IsEnableCopy = False
						Else
							dest.FunctionLimit.IsEnableCopy = True
						End If
						If (.EnableScan2 = "Off") Then
							dest.FunctionLimit.IsEnableScan = False
						Else
							dest.FunctionLimit.IsEnableScan = True
						End If
						If (.EnableFaxSend2 = "Off") Then
							dest.FunctionLimit.IsEnableFaxSend = False
						Else
							dest.FunctionLimit.IsEnableFaxSend = True
						End If
						' These three are set to True regardless of the source, replacing the
						' IsPrint and IsSend values copied earlier.
						dest.ColorSend.IsSend = True
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					End With
				End With

				With .BoxNumberLimit
					' Both the Boolean/limit pair and the LimitOn/LimitValue pair are copied, so
					' the two representations carry the same source values.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' TypeCounterオブジェクトの変換(型新→型旧)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
												  ByRef dest As DstUserAuthDefine.CTypeCounter) As DstUserAuthDefine.CTypeCounter

			' Reuses a passed destination counter or allocates one; only the type and count are
			' carried over.
			If dest Is Nothing Then dest = New DstUserAuthDefine.CTypeCounter

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' SizeCounterオブジェクトの変換(型新→型旧)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
												  ByRef dest As DstUserAuthDefine.CSizeCounter) As DstUserAuthDefine.CSizeCounter

			' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
			If dest Is Nothing Then dest = New DstUserAuthDefine.CSizeCounter

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class

End Namespace
