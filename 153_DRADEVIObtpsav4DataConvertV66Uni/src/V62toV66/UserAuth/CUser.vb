' Converts user authentication records from the V62 data objects into their V66 counterparts.
' CreateCollection builds a new V66 list by converting every source entry. MoveCollection instead
' writes source entries into existing V66 entries that are flagged as appended or modified. Both
' rely on ConvertItem, which fills the top-level settings through ConvertAuthUserSetting and the
' counters through ConvertTypeCounter and ConvertSizeCounter. The oAppOption and IsMonochrome
' arguments are passed down this chain; only ConvertAuthUserSetting reads IsMonochrome, and no
' method here reads oAppOption.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DataObjectV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V62toV66.UserAuth
	Public Class CUser

		''' <summary>
		''' コレクションから別のコレクションへの変換
		''' </summary>
		''' <param name="sourceList">コピー元コレクション</param>
		''' <returns>コピー先コレクション</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfoCollection

			' The result keeps the source order, with one converted entry per source entry.
			Dim tmpDestList As New DataObjectV66.Device.UserAuth.CUserInfoCollection

			For Each tmpItem As DataObjectV62.Device.UserAuth.CUserInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem create a fresh V66 object
				' for every item.
				tmpDestList.Add(ConvertItem(tmpItem, Nothing, oAppOption, IsMonochrome))
			Next

			Return tmpDestList

		End Function

		''' <summary>
		''' 対コレクションの場合の移送
		''' </summary>
		''' <param name="sourceList">移送元</param>
		''' <param name="destList">移送先</param>
		''' <param name="intStartIndex">対応スタートインデックス</param>
		''' <returns>正常終了：対応したソースアイテムの数　エラーはマイナス値を返す</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
 ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
 ByVal intStartIndex As Integer, _
 ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
 ByVal IsMonochrome As Boolean) As Integer

			Dim i As Integer
			Dim intCount As Integer
			' The array grows by one slot per matching destination entry through ReDim Preserve,
			' and stays Nothing when nothing matches; the intCount check below guards its use.
			Dim indexAry() As Integer = Nothing
			intCount = 0
			Dim intTotalUpdateCount As Integer = 0

			With destList
				' A start index past the last destination entry skips all work, so the method
				' returns 0. For example, with Count 3 and intStartIndex 3, nothing is touched.
				If intStartIndex <= .Count - 1 Then

					Dim idx As Integer = intStartIndex

					' Example: destination flags [Registered, Appended, Modified, Appended] with
					' intStartIndex 1 give indexAry = [1, 2, 3] and intCount = 3.
					For i = idx To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, '"Add"
							DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified '"Update"
								'更新または追加対象のインデックスを保持する
								ReDim Preserve indexAry(intCount)
								indexAry(intCount) = i
								intCount += 1

							Case Else
								'NONOP
						End Select
					Next
					'更新または追加対象が存在する場合、移送元を走査して移送先を更新する
					If intCount > 0 Then

						' Source entries are paired with the recorded destination slots strictly
						' in order. The first qualifying source entry goes to indexAry(0), the
						' next to indexAry(1), and so on. Source entries with other flags are
						' skipped without using a slot.
						For Each tmpSource As DataObjectV62.Device.UserAuth.CUserInfo In sourceList
							Select Case tmpSource.EditFlag
								Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered,
								DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted,
								DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
									' Once every recorded slot is filled, the remaining source
									' entries are ignored. In the example above, a fourth
									' qualifying source entry ends the loop.
									If intTotalUpdateCount >= intCount Then Exit For
									' ConvertItem returns the same object it was given, so the
									' list item is updated in place and the return value is not
									' needed.
									ConvertItem(tmpSource, .Item(indexAry(intTotalUpdateCount)), oAppOption, IsMonochrome)
									intTotalUpdateCount += 1

								Case Else
									'NONOP
							End Select
						Next
					End If
				End If
			End With

			' Holds the number of destination entries that were overwritten. This is at most
			' intCount, and fewer if the source ran out of qualifying entries.
			Return intTotalUpdateCount

		End Function

		''' <summary>
		''' 各要素の移送
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>コピーした項目</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CUserInfo, _
 ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, _
 ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
 ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfo

			' A missing source yields Nothing rather than an empty V66 object.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.CUserInfo
			End If
			Dim index As Integer
			Dim CountList As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
			With dest

				'要素の移送

				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

				If Not source.UserAuthData Is Nothing Then
					With .UserAuthData
						' Only card authentication data is transferred. For any other method, the
						' destination's UserAuthData keeps whatever values it already held.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This reads the card data from the source settings, and it must run
							' after the assignment above so it is not lost when AuthUserSetting is
							' replaced.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If Not source.AuthCounter Is Nothing Then
					'AuthCounter
					.AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer
						'TotalCounterList
						i = 0
						.TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						With .TotalCounterList
							' Each source counter list is read through Count, so all five lists
							' must be non-null whenever AuthCounter is set.
							For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
								.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
							Next
						End With

						'CopyCounterList
						.CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						With .CopyCounterList
							For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
								.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
							Next
						End With

						'PrintCounterList
						.PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						With .PrintCounterList
							For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
								.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
							Next
						End With

						'ScanFaxCounterList
						.ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						With .ScanFaxCounterList
							For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
								.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
							Next
						End With

						'TotalSizeCounterList
						.TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
						With .TotalSizeCounterList
							For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
								.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
							Next
						End With

					End With
				End If

				'ReferLevelSetting
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				'ReferGroupSetting
				With .AuthUserSetting.ReferLicence.ReferGroupSetting

					'最大数分不足項目の追加をする(V66のReferGroupは20である。)
					For index = 1 To 20
						CountList = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
						CountList.ReferGroupNo = index.ToString
						.ReferGroupList.Add(CountList)
					Next
				End With

				' The V62 edit flag is translated to the V66 enumeration by the shared helper,
				' which also overwrites the flag that MoveCollection used to choose this entry.
				.EditFlag = UnityToUnity.V62toV66.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' Top階層の変換
		''' </summary>
		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, _
 ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
 ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef, so a caller passing a variable receives the new object. ConvertItem
			' passes a literal Nothing, so only the return value matters there.
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
			End If

			With dest
				' source is dereferenced without a check, so it and each nested group read below
				' must be non-null.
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
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
					' On a colour device, the three values are copied as they are. On a monochrome
					' device, "BlackOnly" becomes "All" and every other value passes through; for
					' example, EnablePrint2 "BlackOnly" turns into "All".
					If Not IsMonochrome Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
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

						If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					End If
					' Scan and fax permissions are copied unchanged whatever the device colour
					' mode.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
		''' TypeCounter
		''' </summary>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, _
 ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

			' Copies the counter type and its count. source must not be Nothing, and a supplied
			' destination is overwritten in place.
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' SizeCounter
		''' </summary>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, _
 ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

			' Copies the paper size code and its count. As with the type counter, source must not
			' be Nothing, and a supplied destination is reused.
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
