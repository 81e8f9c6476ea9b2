' Converts V31 user-authentication records into V53 user objects, using an application option to
' decide how enabled V31 functions map onto the V53 color settings. CreateCollection converts
' every source entry into a new collection. MoveCollection writes converted sources into existing
' destination rows chosen by edit flag. Both go through ConvertItem, which fills settings through
' ConvertAuthUserSetting, copies the authentication data, rebuilds the counter lists with
' ConvertTypeCounter and ConvertSizeCounter, then fills the refer-licence block and the common
' flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V31UserAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V31Parameter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V31toV53.Common
Imports V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V31toV53.UserAuth

	Public Class CUser

		''' <summary>
		'''   データオブジェクト単位にコレクションにコンバートする
		''' </summary>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As V31UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection

			Dim dest_collection As New CUserInfoCollection

			For Each userInfo As V31UserAuth.CUserInfo In sourceList
				' oAppOption is passed to every item; a Nothing entry yields a Nothing element
				' because ConvertItem returns Nothing for it.
				dest_collection.Add(ConvertItem(userInfo, Nothing, oAppOption))
			Next

			Return dest_collection

		End Function

		''' <summary>
		'''   変更のあるデータオブジェクトのコンバート
		''' </summary>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As V31UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

			' aryNo holds the destination row indices to fill and index counts them; count is the
			' number of sources written and is what gets returned.
			Dim aryNo() As Integer = Nothing
			Dim index As Integer = 0
			Dim count As Integer = 0

			With destList

				' Work is done only when at least one row remains from intStartIndex onward;
				' otherwise nothing is converted and 0 is returned.
				If intStartIndex < .Count Then

					'destList再レスポンスであった場合、更新フラグがNothing以外とはならないので
					'以下の処理は意味が無くなります

					For row As Integer = intStartIndex To .Count - 1
						' Here the qualifying destination rows are Modified or Deleted, unlike
						' CTrack.MoveCollection, which looks for Appended or Modified.
						Select Case .Item(row).EditFlag
							' Update
							Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
								ReDim Preserve aryNo(index)
								aryNo(index) = row
								index += 1
						End Select
					Next

					If index > 0 Then

						For Each userInfo As V31UserAuth.CUserInfo In sourceList
							Select Case userInfo.EditFlag
								' Sources flagged Registered, Appended or Deleted fill the
								' collected rows in order, the nth such source going to the nth
								' row. Example: rows 3 and 6 qualify, and the sources are
								' Modified, Registered, Deleted and Appended. The Registered
								' source fills row 3 and the Deleted one fills row 6. The Appended
								' one hits Exit For, and 2 is returned.
								Case V31Common.CEnumDefine.EEditFlag.Registered, V31Common.CEnumDefine.EEditFlag.Appended, V31Common.CEnumDefine.EEditFlag.Deleted
									If count >= index Then Exit For
									' ConvertItem fills the existing row in place, so nothing has
									' to be assigned back into destList.
									Call ConvertItem(userInfo, .Item(aryNo(count)), oAppOption)
									count += 1
							End Select
						Next

					End If

				End If

			End With

			Return count

		End Function

		''' <summary>
		'''   データオブジェクトのコンバート
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As V31UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New CUserInfo
			End If

			' obj and dest refer to the same object, so every write through obj lands in the
			' returned value and, when called from MoveCollection, in the existing row.
			Dim obj As CUserInfo = dest

			' DataObject Name
			If Not source.AuthUserSetting Is Nothing Then
				' When the source has settings, a newly built settings object replaces the
				' existing one; oAppOption is passed on for the function-limit mapping.
				obj.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			End If
			' DataObject Name
			If Not source.UserAuthData Is Nothing Then
				' UserAuthData is not created here; the object already on dest is updated, so dest
				' must hold one.
				Dim dat As CUserAuthData = obj.UserAuthData

				' Biometric authentication is not supported and is skipped
				If (Not (source.UserAuthData.DeviceAuthMethod = "BiometricAuth")) Then
					dat.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod

					' DataObject Property
					dat.AuthNo = source.UserAuthData.AuthNo
					dat.AuthDataSize = source.UserAuthData.AuthDataSize
					dat.AuthData = source.UserAuthData.AuthData
					dat.CardType = source.UserAuthData.CardType
					' Task 410898
					dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
				End If
			End If ' DataObject Name

			If Not source.AuthCounter Is Nothing Then
				' As in CTrack, the counter object and its five lists are rebuilt from scratch, so
				' the result holds exactly the source's counters in order.
				obj.AuthCounter = New CAuthCounter

				Dim dat As CAuthCounter = obj.AuthCounter

				' DataObject Property
				dat.AuthNo = source.AuthCounter.AuthNo
				dat.UserType = source.AuthCounter.UserType


				Dim index As Integer = 0

				dat.TotalCounterList = New CTypeCounterCollection
				For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
					dat.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
				Next


				dat.CopyCounterList = New CTypeCounterCollection
				For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
					dat.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
				Next


				dat.PrintCounterList = New CTypeCounterCollection
				For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
					dat.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
				Next


				dat.ScanFaxCounterList = New CTypeCounterCollection
				For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
					dat.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
				Next


				dat.TotalSizeCounterList = New CSizeCounterCollection
				For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
					dat.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
				Next

			End If ' DataObject Name

			' correspond to the Unity-UI [R1] Check
			With obj.AuthUserSetting.ReferLicence.ReferLevelSetting
				' This block runs regardless of the earlier Nothing check on AuthUserSetting, so
				' source.AuthUserSetting and obj.AuthUserSetting must both be non-Nothing by this
				' point.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			With obj.AuthUserSetting.ReferLicence.ReferGroupSetting
				' Twenty groups numbered "1" to "20" are appended with only ReferGroupNo set. The
				' list is not cleared first, so they go after any groups dest already holds.
				For index As Integer = 1 To 20
					Dim referGroup As CUserReferLicenceGroup = New CUserReferLicenceGroup
					referGroup.ReferGroupNo = index.ToString
					.ReferGroupList.Add(referGroup)
				Next
			End With

			' DataObject Property
			obj.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			obj.IsExecuteCounterClear = source.IsExecuteCounterClear

			Return dest

		End Function

		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V31Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting


			If dest Is Nothing Then
				dest = New CAuthUserSetting
			End If

			' The nested FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and
			' BoxNumberLimit objects are written in place, so dest must already hold them.
			Dim obj As CAuthUserSetting = dest

			'列挙体をコンバート
			' DataObject Property
			obj.AuthNo = source.AuthNo
			obj.UserType = source.UserType
			obj.Address = source.Address
			obj.UserName = source.UserName
			obj.OverWritePassword = source.OverWritePassword
			obj.Password = source.Password
			obj.TargetTrackType = source.TargetTrackType
			obj.TrackID = source.TrackID
			obj.TrackName = source.TrackName

			If String.IsNullOrEmpty(obj.TrackName) = False Then
				' SynchronizedTrack follows the track name: "On" for any non-empty name, "Off" for
				' Nothing or an empty string.
				obj.SynchronizedTrack = "On"
			Else
				obj.SynchronizedTrack = "Off"
			End If

			With obj.FunctionLimit
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				' IsEnableBox is copied only as a flag; unlike the other five functions it gets no
				' string-valued setting below.
				.IsEnableBox = source.FunctionLimit.IsEnableBox

				If source.FunctionLimit.IsEnablePrint Then
					' Each enabled function becomes "All" when BulkFunctionConvertTrueIsColor is
					' True and "BlackOnly" otherwise, and each disabled one becomes "Off". For
					' example, IsEnableCopy True with the option False gives EnableCopy2 =
					' "BlackOnly". oAppOption is read only inside enabled branches, so it has to
					' be non-Nothing only when at least one of the five flags is True.
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrint2 = "All"
					Else
						.EnablePrint2 = "BlackOnly"
					End If
				Else
					.EnablePrint2 = "Off"
				End If
				If source.FunctionLimit.IsEnablePrintSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrintSend2 = "All"
					Else
						.EnablePrintSend2 = "BlackOnly"
					End If
				Else
					.EnablePrintSend2 = "Off"
				End If
				If source.FunctionLimit.IsEnableScan Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableScan2 = "All"
					Else
						.EnableScan2 = "BlackOnly"
					End If
				Else
					.EnableScan2 = "Off"
				End If
				If source.FunctionLimit.IsEnableCopy Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableCopy2 = "All"
					Else
						.EnableCopy2 = "BlackOnly"
					End If
				Else
					.EnableCopy2 = "Off"
				End If
				If source.FunctionLimit.IsEnableFaxSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableFaxSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
					End If
				Else
					.EnableFaxSend2 = "Off"
				End If

			End With

			With obj.TotalPrint
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			With obj.BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			With obj.ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			With obj.ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			With obj.BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

			Return dest

		End Function

		''' <summary>
		''' Copies counter type and count one to one; a Nothing dest is replaced by a new counter,
		''' which reaches the caller through ByRef.
		''' </summary>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As V31Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			Dim obj As CTypeCounter = dest

			'列挙体をコンバート
			' DataObject Property
			obj.CounterType = source.CounterType
			obj.Count = source.Count

			Return dest

		End Function

		''' <summary>
		''' Same pattern as ConvertTypeCounter, copying size code and count into a new or supplied
		''' object.
		''' </summary>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As V31Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

			If dest Is Nothing Then
				dest = New CSizeCounter
			End If

			Dim obj As CSizeCounter = dest

			'列挙体をコンバート
			' DataObject Property
			obj.SizeCode = source.SizeCode
			obj.Count = source.Count

			Return dest

		End Function

	End Class

End Namespace
