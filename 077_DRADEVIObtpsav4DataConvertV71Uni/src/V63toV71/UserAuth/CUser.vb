' Converts V63 user authentication records into V71 ones, either as a new V71 collection or by
' writing into chosen entries of an existing one. CreateCollection and MoveCollection both pass
' each item to ConvertItem. ConvertItem rebuilds the user's setting through ConvertAuthUserSetting
' and the user's counters through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is
' passed down to ConvertAuthUserSetting, where it changes how black-only permissions are written.
' The methods are shared and keep no state between calls.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common


Namespace V63toV71.UserAuth
	Public Class CUser

		''' <summary>
		''' Builds a new V71 collection with one converted item per source item, in source order. An
		''' empty source gives an empty collection, and a Nothing item adds Nothing because
		''' ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CUserInfoCollection
			Dim objCollection As DestUserAuth.CUserInfoCollection
			objCollection = New DestUserAuth.CUserInfoCollection
			For Each itemSource As SrcUserAuth.CUserInfo In sourceList
				objCollection.Add(CUser.ConvertItem(itemSource, Nothing, oAppOption, IsMonochrome))
			Next

			Return objCollection
		End Function
		''' <summary>
		''' Overwrites existing V71 entries instead of appending. Destination slots from
		''' intStartIndex onward that are flagged Modified or Deleted receive, in order, the source
		''' items flagged Appended, Modified or Registered, and the return value is the number of
		''' slots filled. Example: destination flags Registered, Modified, Deleted, Modified with
		''' intStartIndex 1 give slots 1, 2 and 3. Source flags Appended, Deleted, Modified then
		''' fill slot 1 from source item 0 and slot 2 from source item 2, skip source item 1, and
		''' return 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As DestUserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

			Dim intIndex As Integer

			Dim itySource As SrcUserAuth.CUserInfo
			Dim intCopy As Integer
			Dim aryMatchIndex() As Integer = Nothing
			Dim intDestIndex As Integer
			Dim objdestList As DestUserAuth.CUserInfoCollection

			intDestIndex = 0

			intCopy = 0

			objdestList = destList

			' Nothing is moved and 0 is returned when intStartIndex is past the last index.
			If intStartIndex < objdestList.Count Then
				'先に一致indexを検索しておく
				For intIndex = intStartIndex To objdestList.Count - 1
					Select Case objdestList.Item(intIndex).EditFlag
						Case DestCommon.CEnumDefine.EEditFlag.Modified, _
						DestCommon.CEnumDefine.EEditFlag.Deleted
							' The index array grows by one element per match, so after the scan
							' intCopy equals its length and caps how many source items can be
							' written.
							ReDim Preserve aryMatchIndex(intCopy)
							aryMatchIndex(intCopy) = intIndex
							intCopy = intCopy + 1
					End Select
				Next
				If intCopy > 0 Then
					For Each itySource In sourceList
						Select Case itySource.EditFlag
							Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Registered
								' Once every matched slot has been filled, the remaining source
								' items are ignored, so eligible source items beyond the slot
								' count are dropped.
								If intDestIndex >= intCopy Then Exit For
								' ConvertItem writes into the existing destination object, so its
								' return value is not needed here; the slot's EditFlag is replaced
								' by the converted flag of the source item.
								CUser.ConvertItem(itySource, objdestList.Item(aryMatchIndex(intDestIndex)), oAppOption, IsMonochrome)
								intDestIndex = intDestIndex + 1
							Case Else
								'Do Nothing
						End Select

					Next
				End If
			End If
			' Clearing the local leaves the caller's destList reference unchanged; the list is
			' altered only through its items.
			objdestList = Nothing
			Return intDestIndex

		End Function
		''' <summary>
		''' Converts one V63 user to V71 and returns Nothing for a Nothing source. A given dest is
		''' updated in place and returned, so parts the source does not supply keep their existing
		''' values, such as the auth data of a non-card user or the counters when the source has
		''' none.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As DestUserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CUserInfo
			Dim intIndex As Integer

			Dim objDestReferGroup As DestUserAuth.Parameter.CUserReferLicenceGroup
			Dim objDestUserInfo As DestUserAuth.CUserInfo

			Dim destGroupNo As Integer

			Dim objDestSetting As DestUserAuth.Parameter.CAuthUserSetting
			Dim objDestAuthData As DestUserAuth.Parameter.CUserAuthData
			Dim objDestAuthCounter As DestUserAuth.Parameter.CAuthCounter
			Dim objDestTypeCounter As DestUserAuth.Parameter.CTypeCounter
			Dim intcntTotalCounterList As Integer, intcntCopyCounterList As Integer, intcntPrintCounterList As Integer, intcntScanFaxCounterList As Integer, intcntTotalSizeCounterList As Integer
			Dim objSizeCounter As DestUserAuth.Parameter.CSizeCounter
			Dim objDestReferLevelSetting As DestUserAuth.Parameter.CUserReferLevelSetting
			Dim objDestReferGroupSetting As DestUserAuth.Parameter.CUserReferGroupSetting

			If source Is Nothing Then
				Return Nothing
			Else
				If dest Is Nothing Then
					'基になるオブジェクトがない場合は作成する(この時点で前段の呼び出し処理で作成していない場合)
					dest = New DestUserAuth.CUserInfo
				End If

				objDestUserInfo = dest
				' The setting is always rebuilt as a new object rather than merged into the
				' existing one. It must therefore be built before the card data below is written
				' onto it, or that write would be lost.
				objDestUserInfo.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

				If Not source.UserAuthData Is Nothing Then
					' The UserAuthData object already held by dest is edited rather than replaced,
					' so dest must hold one before this runs.
					objDestAuthData = objDestUserInfo.UserAuthData
					With objDestAuthData
						' Authentication data is copied only for card authentication; for any
						' other method the destination keeps what it had.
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
				' A new counter object replaces any existing one, and each of its five lists is
				' rebuilt from the source, so old counts in dest are not kept. Each source list
				' must be non-Nothing, since its Count is read.
				If Not source.AuthCounter Is Nothing Then
					objDestUserInfo.AuthCounter = New DestUserAuth.Parameter.CAuthCounter
					objDestAuthCounter = objDestUserInfo.AuthCounter
					With objDestAuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						intIndex = 0

						.TotalCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
						Next

						.CopyCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
						Next

						.PrintCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
						Next

						.ScanFaxCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
						Next

						.TotalSizeCounterList = New DestUserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
						Next

					End With
				End If

				With objDestUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With objDestUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
					' Twenty groups numbered "1" to "20", as strings, are appended with only their
					' number set; no group data is read from the source.
					For destGroupNo = 1 To 20
						objDestReferGroup = New DestUserAuth.Parameter.CUserReferLicenceGroup
						objDestReferGroup.ReferGroupNo = destGroupNo.ToString

						.ReferGroupList.Add(objDestReferGroup)
					Next
				End With
				With objDestUserInfo
					' The edit flag is taken from the source and replaces whatever dest held, so a
					' slot filled by MoveCollection takes on the status of its source item.
					.EditFlag = DataConvertV71.UnityToUnity.V63toV71.Common.CCommon.GetEditFlag(source.EditFlag)
					.IsExecuteCounterClear = source.IsExecuteCounterClear 'V2.0.0.0
				End With

			End If

			Return dest
		End Function
		''' <summary>
		''' Copies the V63 user setting into dest, creating dest when it is Nothing; because dest is
		''' ByRef, the caller's variable then refers to the new object. source must not be Nothing,
		''' since its fields are read directly, and the nested limit objects of dest must already
		''' exist.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As SrcUserAuth.Parameter.CAuthUserSetting, ByRef dest As DestUserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.Parameter.CAuthUserSetting

			If dest Is Nothing Then
				dest = New DestUserAuth.Parameter.CAuthUserSetting
			End If
			With dest
				.AuthNo = source.AuthNo
				.UserType = source.UserType

				.Address = source.Address 'V5.1
				.UserName = source.UserName 'V5.1
				.OverWritePassword = source.OverWritePassword 'V5.1 V6.6a
				.Password = source.Password 'V5.1 V6.6a
				.TargetTrackType = source.TargetTrackType 'V5.1
				.TrackID = source.TrackID 'V5.1
				.TrackName = source.TrackName 'V5.1
				.IconID = source.IconID 'V5.1
				.AccountStop = source.AccountStop 'V6.6a

				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn 'V51
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn 'V51
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				With .FunctionLimit
					'機能制限
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput 'V3.0
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb 'V34
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice          'V34
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint                  'V34
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead                     'V34
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser               'V34
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload               'V34
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload           'V34

					' On a monochrome target, a "BlackOnly" permission for copy, print or
					' print-send becomes "All", and any other value is copied unchanged. Example:
					' EnableCopy2 "BlackOnly" yields "All" when IsMonochrome is True and stays
					' "BlackOnly" when it is False; the scan and fax values below are copied
					' unchanged in both cases.
					If Not IsMonochrome Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2           'V40
						.EnablePrint2 = source.FunctionLimit.EnablePrint2            'V40
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2   'V40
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

					.EnableScan2 = source.FunctionLimit.EnableScan2        'V40
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2     'V40
				End With

				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn                           'V40
					.LimitValue = source.BoxNumberLimit.LimitValue                     'V40
				End With

			End With
			Return dest
		End Function
		''' <summary>
		''' Copies the counter type and count into dest, creating dest when it is Nothing;
		''' ConvertItem always passes Nothing, so each of its calls yields a new object.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As SrcUserAuth.Parameter.CTypeCounter, ByRef dest As DestUserAuth.Parameter.CTypeCounter) As DestUserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DestUserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		''' Follows the same pattern for a paper size code and its count.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As SrcUserAuth.Parameter.CSizeCounter, ByRef dest As DestUserAuth.Parameter.CSizeCounter) As DestUserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DestUserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
