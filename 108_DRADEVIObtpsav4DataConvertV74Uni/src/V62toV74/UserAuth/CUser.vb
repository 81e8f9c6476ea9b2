' Converts V62 user-authentication records into their V74 form. CreateCollection builds a new V74
' collection from every source item. MoveCollection instead overwrites existing destination
' entries from a start index on. ConvertItem does the per-user work, handing the settings to
' ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down only to change the color-related function limits, and oAppOption is
' passed along but never read here.
Namespace V62toV74.UserAuth
	Public Class CUser
		'///////////////////////////////////////////////////////////////////////
		' 機能：Collectionの生成（新規）
		' 
		'///////////////////////////////////////////////////////////////////////
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
												ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
												ByVal IsMonochrome As Boolean) _
												As DataObjectV74.Device.UserAuth.CUserInfoCollection
			' Each source item adds exactly one entry, in source order. Passing Nothing as the
			' destination makes ConvertItem allocate a fresh object each time. A Nothing source
			' item would be added as Nothing, because ConvertItem returns Nothing for it.
			Dim oColl As New DataObjectV74.Device.UserAuth.CUserInfoCollection

			For Each itemV62 As DataObjectV62.Device.UserAuth.CUserInfo In sourceList
				oColl.Add(ConvertItem(itemV62, _
									  Nothing,
									  oAppOption, _
									  IsMonochrome))
			Next

			Return oColl
		End Function

		'/////////////////////////////////////////////////////////////////////////////
		' 機能：Collectionの移動
		' 
		'/////////////////////////////////////////////////////////////////////////////
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
											  ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
											  ByVal intStartIndex As Integer, _
											  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
											  ByVal IsMonochrome As Boolean) As Integer
			' intList collects the destination indexes to overwrite. ReDim Preserve grows it one
			' slot at a time, and intListCount holds how many slots are used.
			Dim intList() As Integer = Nothing
			Dim intListCount = 0
			Dim intResultCount As Integer = 0
			Dim i As Integer

			With destList
				' Nothing is written and 0 is returned when intStartIndex is past the last index.
				If intStartIndex <= .Count - 1 Then
					'既存分のコンバート
					For i = intStartIndex To .Count - 1
						' new item
						Select Case .Item(i).EditFlag
							' Only Appended or Modified destination entries become targets, so
							' entries with any other flag are left untouched.
							Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
								 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve intList(intListCount)
								intList(intListCount) = i
								intListCount += 1
						End Select
					Next

					If intListCount > 0 Then
						' Source items with a qualifying flag are paired with the targets in
						' order. For example, with intList = {2, 5} and source flags Registered,
						' Modified and Appended, the first item fills dest(2) and the second fills
						' dest(5). The third then hits the Exit For, and the method returns 2.
						For Each itemV62 As DataObjectV62.Device.UserAuth.CUserInfo In sourceList
							Select Case itemV62.EditFlag
								Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
									 DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
									' Once every target is filled, the remaining source items are
									' dropped. If fewer source items qualify than there are
									' targets, the leftover targets keep their old content and the
									' result is below intListCount.
									If intResultCount >= intListCount Then Exit For
									' The return value is ignored, because ConvertItem writes into
									' the referenced destination object itself. Its
									' AuthUserSetting and AuthCounter are still replaced by newly
									' created objects.
									ConvertItem(itemV62, _
												.Item(intList(intResultCount)), _
												oAppOption, _
												IsMonochrome)
									intResultCount += 1
							End Select
						Next
					End If
				End If
			End With

			' The result is the number of destination entries that were overwritten.
			Return intResultCount
		End Function

		'/////////////////////////////////////////////////////////////////////////////
		' Refer:default
		' 機能：セット
		' 
		'/////////////////////////////////////////////////////////////////////////////
		Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CUserInfo, _
										   ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, _
										   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
										   ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfo

			' A Nothing source leaves any given destination unchanged.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV74.Device.UserAuth.CUserInfo
			End If

			With dest
				' Nothing is passed here, so a fresh settings object always replaces the
				' destination's existing one. The card data and refer settings below must be
				' written after this call, or this replacement would discard them.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, _
														  Nothing,
														  oAppOption, _
														  IsMonochrome)

				' The destination's UserAuthData must already exist. Its fields are copied only
				' for the "CardAuth" method; for any other method the destination keeps whatever
				' UserAuthData it already held.
				If Not source.UserAuthData Is Nothing Then
					With .UserAuthData
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' CardAuthData is copied only in the card case, onto the settings
							' object that was just created.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If Not source.AuthCounter Is Nothing Then
					' When the source has no AuthCounter, the destination's existing counter is
					' kept. Otherwise it is rebuilt completely.
					.AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer = 0

						' Each counter list starts empty and is refilled item by item in source
						' order. A missing source list would fail on its Count.
						.TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), _
															 Nothing))
						Next

						.CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), _
															 Nothing))
						Next

						.PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), _
																 Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), _
																 Nothing))
						Next

						' Size counters go through ConvertSizeCounter instead of
						' ConvertTypeCounter.
						.TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), _
																 Nothing))
						Next
					End With
				End If

				' The refer level is copied from the source onto the new settings object.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim referLicenceGroup As DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' The group list is not copied from the source. Twenty groups numbered "1" to
					' "20" are appended with their other fields left at the defaults of a new
					' group.
					For index As Int32 = 1 To 20
						referLicenceGroup = New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
						referLicenceGroup.ReferGroupNo = index.ToString
						.ReferGroupList.Add(referLicenceGroup)
					Next
				End With
				
				' The V62 flag is mapped to a V74 flag by the shared helper, which keeps the
				' MoveCollection flag filter meaningful on later passes.
				.EditFlag = DataConvertV74.UnityToUnity.V62toV74.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function
		''' <summary>
		''' Because dest is ByRef, a Nothing argument gets a new object that is also handed back
		''' through the caller's variable. The nested groups such as TotalPrint and FunctionLimit
		''' must already exist on dest, since they are written into rather than created.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, _
													  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
													  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
													  ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
			If dest Is Nothing Then
				dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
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
				'Total Print
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				'Bw Print
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				'Color Print
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				'Color Send
				.ColorSend.IsSend = source.ColorSend.IsSend
				'Function Limit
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
					' For monochrome devices, a "BlackOnly" value for copy, print or print-send
					' becomes "All", and any other value passes through unchanged. For example,
					' EnableCopy2 "BlackOnly" becomes "All" when IsMonochrome is True but stays
					' "BlackOnly" otherwise.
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
					' Scan and fax limits are copied the same way whatever the IsMonochrome
					' setting.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
				'Box Number Limit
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
		''' Copies only the counter type and its count. A Nothing dest is allocated and also
		''' returned through the ByRef argument.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

			If dest Is Nothing Then
				dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function
		''' <summary>
		''' Copies only the size code and its count, reusing dest when one is given and creating one
		''' otherwise.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

			If dest Is Nothing Then
				dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function


	End Class
End Namespace
