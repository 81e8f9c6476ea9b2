' Converts user-authentication records from the V40 data objects into the V612 data objects.
' CreateCollection builds a fresh V612 list, while MoveCollection writes into entries that already
' exist in a V612 list. Both send each record through ConvertItem. ConvertItem in turn uses
' ConvertAuthUserSetting for the user settings, and ConvertTypeCounter and ConvertSizeCounter for
' the counter lists. Every method is Shared and the class holds no state, so calls can come in any
' order.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V40toV612.UserAuth
	''' <summary>UserレコードのDataObject V40→V612への型変換クラス</summary>
	Public Class CUser

#Region "Const"
#End Region

#Region "Static Method"
		''' <summary>AuthUseインフォメーションコレクションの型変換</summary>
		''' <param name="sourceList">DataObject V40 の AuthUseインフォメーションコレクション</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>DataObject V612 の AuthUseインフォメーションコレクション</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.CUserInfoCollection
			' A new list is built on each call, in source order. An empty source gives an empty
			' list, and a Nothing item is added as Nothing because ConvertItem returns Nothing for
			' it.
			Dim resultList As New DataObjectV612.Device.UserAuth.CUserInfoCollection

			For Each sourceItem As DataObjectV40.Device.UserAuth.CUserInfo In sourceList
				' Passing Nothing as dest makes ConvertItem create a new V612 object for each
				' item.
				resultList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next

			Return resultList
		End Function
		''' <summary>AuthUseインフォメーションコレクションの別コレクションへのマージ</summary>
		''' <param name="sourceList">マージモトのコレクション(DataObject V40)</param>
		''' <param name="destList">マージサキのコレクション(DataObject V612)</param>
		''' <param name="intStartIndex">マージサキコレクションでの開始インデックス</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>変換された件数(UserAuth存在有りの件数)</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
																					ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, _
																					ByVal intStartIndex As Integer, _
																					ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As Integer


			' intObjIdx holds the destination positions that may be overwritten and intEditCnt is
			' its length. intRetCnt counts converted records and also picks the next free
			' position.
			Dim intLoopCnt As Integer
			Dim intEditCnt As Integer = 0
			Dim intRetCnt As Integer = 0
			Dim intObjIdx() As Integer = Nothing

			' Nothing is merged and 0 is returned unless the start index is below Count. For
			' example, with 5 destination entries the start index must be 4 or less.
			If intStartIndex <= destList.Count - 1 Then
				' Collects, from the start index onward, the positions whose EditFlag is Appended
				' or Modified. For example, if the flags at 0..4 are Registered, Appended,
				' Registered, Modified, Appended and the start index is 1, intObjIdx becomes
				' {1,3,4} and intEditCnt becomes 3.
				For intLoopCnt = intStartIndex To destList.Count - 1
					Select Case destList(intLoopCnt).EditFlag
						Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
									DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
							' ReDim Preserve grows the array by one slot for each hit and keeps
							' the indexes already stored.
							ReDim Preserve intObjIdx(intEditCnt)
							intObjIdx(intEditCnt) = intLoopCnt
							intEditCnt = intEditCnt + 1
					End Select
				Next

				' 編集項目がある場合
				If intEditCnt > 0 Then
					' Source records flagged Registered, Appended or Modified are paired in order
					' with the collected positions. Records with any other flag are skipped and do
					' not use up a position.
					For Each objSource As DataObjectV40.Device.UserAuth.CUserInfo In sourceList
						Select Case objSource.EditFlag
							Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
										DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
										DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
								' Stops once every collected position has been filled. Any further
								' qualifying source records are neither converted nor counted.
								If intRetCnt >= intEditCnt Then Exit For
								' Converts into the existing destination object in place, so its
								' return value is not needed.
								Call ConvertItem(objSource, destList(intObjIdx(intRetCnt)), oAppOption)
								intRetCnt = intRetCnt + 1
						End Select
					Next
				End If
			End If

			' The result is never larger than intEditCnt, and it is 0 when the start index is out
			' of range or no edited entries were found.
			Return intRetCnt
		End Function
		''' <summary>AuthUseインフォメーションアイテム 型変換</summary>
		''' <param name="source">型変換元(DataObject V40)</param>
		''' <param name="dest">型変換先(DataObject V612)</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>型変換後のオブジェクトインスタンス</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.CUserInfo
			' A Nothing source returns Nothing and leaves dest untouched.
			If source Is Nothing Then Return Nothing

			' When MoveCollection supplies dest, any fields not assigned below keep the values
			' they already had.
			If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CUserInfo

			With dest
				' Builds a new settings object, replacing dest's settings instead of updating
				' them. If the source has no settings, dest keeps the settings it already had.
				If source.AuthUserSetting IsNot Nothing Then .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						' Authentication data is copied only for methods other than
						' "BiometricAuth". For biometric records, dest's UserAuthData and
						' CardAuthData are left as they were.
						If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' Requires both source.AuthUserSetting and dest.AuthUserSetting to be
							' set whenever non-biometric data is copied.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If source.AuthCounter IsNot Nothing Then

					' The counter is replaced by a new object, so any counters already on dest are
					' discarded. Each list is rebuilt from the source in the same order.
					.AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter

						Dim intLoopCnt As Integer
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						.TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						' Each counter list is walked by index up to Count - 1, so an empty list
						' simply adds nothing.
						For intLoopCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoopCnt), Nothing))
						Next

						.CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoopCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoopCnt), Nothing))
						Next

						.PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoopCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoopCnt), Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoopCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoopCnt), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
						For intLoopCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoopCnt), Nothing))
						Next

					End With
				End If

				'Task #46188: [7C1E][7C22][V4] Web Config：User>Reference、Referenceタブの未実装UIを変更
				'       DataObject V612版ExCSVにはグルーピングが無いので、20件のReferGroupNo, 等が必要
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' These lines sit outside the null checks above, so source.AuthUserSetting and
					' dest.AuthUserSetting must be set for every record that reaches this point.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting

					Dim objReferGroup As DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' Appends 20 empty groups numbered "1" to "20" as strings. The list is not
					' cleared first, so any groups already in it stay ahead of these.
					For intCnt As Integer = 1 To 20 Step 1
						objReferGroup = New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
						objReferGroup.ReferGroupNo = intCnt.ToString()

						.ReferGroupList.Add(objReferGroup)
					Next

				End With

				' The edit state is carried across by mapping the V40 flag to the V612 flag
				' through CCommon.GetEditFlag.
				.EditFlag = DataConvertV612.UnityToUnity.V40toV612.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function
		''' <summary>AuthUseSettingの型変換</summary>
		''' <param name="source">DataObject V40 の AuthUseSetting</param>
		''' <param name="dest">DataObject V612 の AuthUseSetting</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>DataObject V612 の AuthUseSetting</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
			' dest is ByRef, so a caller passing a variable set to Nothing gets the new object
			' back in it. ConvertItem passes a literal Nothing and uses only the return value.
			If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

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
				' SynchronizedTrack is derived from the track name. For example, TrackName "A"
				' gives "On", while Nothing or "" gives "Off".
				If Not String.IsNullOrEmpty(.TrackName) Then
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

					' Each boolean permission is widened to three states. False gives "Off". True
					' gives "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
					' otherwise; for example, enabled printing with the option off becomes
					' "BlackOnly". oAppOption is read only when a flag is true.
					If source.FunctionLimit.IsEnablePrint Then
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
				' The nested limit objects are copied field by field into dest's existing
				' sub-objects, so both the source and the dest sub-objects must be set.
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
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With
			Return dest
		End Function
		''' <summary>TypeCounterの型変換</summary>
		''' <param name="source">DataObject V40 の TypeCounter</param>
		''' <param name="dest">DataObject V612 の TypeCounter</param>
		''' <returns>DataObject V612 の TypeCounter</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
			' Copies the counter type and count into dest, creating dest first if it is Nothing.
			' Because dest is ByRef, a newly created object also reaches the caller's variable.
			If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>SizeCounterの型変換</summary>
		''' <param name="source">DataObject V40 の SizeCounter</param>
		''' <param name="dest">DataObject V612 の SizeCounter</param>
		''' <returns>DataObject V612 の SizeCounter</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
			' Copies the size code and count in the same way as ConvertTypeCounter.
			If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
#End Region
	End Class

End Namespace
