' Converts V71 user-authentication records into V62 records. It can build a fresh V62 collection
' or write over chosen entries of an existing one. Both collection paths pass each user through
' ConvertItem, which hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The AppOption object is passed down only to
' ConvertAuthUserSetting, where it shapes the copy, print and print-send limits. MoveCollection
' ignores ConvertItem's return value, so it relies on ConvertItem filling the destination object
' it is handed.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV62.Common
Namespace V71toV62.UserAuth
Public Class CUser
	''' <summary>
	''' Builds a new V62 collection with one converted entry per source user, in source order and
	''' without any edit-flag filter; a Nothing entry in sourceList makes ConvertItem return
	''' Nothing, and that Nothing is what gets added.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DataObjectV62.Device.UserAuth.CUserInfoCollection
		Dim destList As New DataObjectV62.Device.UserAuth.CUserInfoCollection
		For Each sourcePart As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
			destList.Add(ConvertItem(sourcePart, Nothing, oAppOption))
		Next
		Return destList
	End Function
	''' <summary>
	''' Overwrites existing destination users instead of adding new ones. From intStartIndex on, it
	''' records the indices of destination items flagged Modified or Appended, pairs them in order
	''' with source items flagged Modified, Appended or Registered, and returns how many it wrote.
	''' Example: destination flags Modified, Registered, Appended from the start index give slots at
	''' offsets 0 and 2; three qualifying source users fill those two, the third is dropped, and 2
	''' is returned.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer
		Dim index As Integer
		Dim intIndexList() As Integer = Nothing
		Dim intIndexListCount As Integer = 0
		Dim intSetCount As Integer = 0
		With destList
			' Nothing is moved and 0 is returned when intStartIndex is past the last index.
			If intStartIndex < .Count Then
				For index = intStartIndex To .Count - 1
					Select Case .Item(index).EditFlag
						Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended	'無条件に転送可能（変更フラグが"なし"の項目を除外）
							' The index array grows by one for each match, so its length always
							' equals intIndexListCount.
							ReDim Preserve intIndexList(intIndexListCount)
							intIndexList(intIndexListCount) = index
							intIndexListCount += 1
						Case Else
					End Select
				Next
				If intIndexListCount > 0 Then
					For Each sourcePart As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
						Select Case sourcePart.EditFlag
							Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
								' Each source item flagged modified, new or unchanged fills the
								' next collected slot in order, until the slots run out.
								If intSetCount >= intIndexListCount Then Exit For
								' The return value is discarded; the write takes effect because
								' ConvertItem fills the destination object passed to it.
								ConvertItem(sourcePart, .Item(intIndexList(intSetCount)), oAppOption)
								intSetCount += 1
							Case Else
						End Select
					Next
				End If
			End If
		End With
		Return intSetCount
	End Function
	''' <summary>
	''' Fills dest, or a new object when dest is Nothing, from source and returns it; Nothing is
	''' returned only when source is Nothing. AuthUserSetting on dest is always replaced by a newly
	''' built object, so anything it held before is lost. AuthCounter is replaced only when the
	''' source has one.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV62.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption) As DataObjectV62.Device.UserAuth.CUserInfo
		Dim index As Integer
		Dim intCount As Integer
		Dim destlicenceGroup As DataObjectV62.Device.UserAuth.Parameter.CUserReferLicenceGroup

		If source Is Nothing Then
			Return Nothing
		End If

		If dest Is Nothing Then
			dest = New DataObjectV62.Device.UserAuth.CUserInfo
		End If

		With dest
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			If source.UserAuthData Is Nothing = False Then
				With .UserAuthData
					' User auth data is copied only for the "CardAuth" method; for any other
					' method the destination's UserAuthData and card data stay as they were.
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType
						' This must run after the AuthUserSetting conversion above, which replaces
						' the setting object and would otherwise drop this card data.
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

					End If
				End With
			End If
			If source.AuthCounter Is Nothing = False Then
				' A fresh counter object with fresh lists is built each time, so counters are
				' never merged with existing destination counters; every V71 list read here must
				' be non-Nothing because its Count is taken.
				.AuthCounter = New DataObjectV62.Device.UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType
					index = 0
					.TotalCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
					Next
					.CopyCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
					Next
					.PrintCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
					Next
					.ScanFaxCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
					Next
					.TotalSizeCounterList = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
					For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
					Next
				End With
			End If

			' Refer level is copied here rather than in ConvertAuthUserSetting, and it writes into
			' the setting object that call has just created.
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With


			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				' Adds twenty refer groups numbered "1" to "20" as strings. They are generated,
				' not read from the source, and appended to whatever the new setting's
				' ReferGroupList already holds.
				For intCount = 1 To 20
					destlicenceGroup = New DataObjectV62.Device.UserAuth.Parameter.CUserReferLicenceGroup
					destlicenceGroup.ReferGroupNo = intCount.ToString
					.ReferGroupList.Add(destlicenceGroup)
				Next
			End With


			' The edit flag is mapped between the two versions' enums through CCommon.GetEditFlag
			' rather than copied directly.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear


		End With
		Return dest

	End Function

	''' <summary>
	''' Copies the user's settings block field by field into dest, creating dest if it is Nothing.
	''' Because dest is ByRef, a caller passing a variable gets the new object back. source and
	''' every sub-object read here must be non-Nothing, since none are checked.
	''' </summary>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting,
	  ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
		If dest Is Nothing Then
			dest = New DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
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
				' Only these three print-related limits go through the AppOption-dependent
				' conversion; the scan and fax-send limits below are copied unchanged.
				.EnableCopy2 = CCommon.ConvertFunctionLimitV71toV62forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
				.EnablePrint2 = CCommon.ConvertFunctionLimitV71toV62forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
				.EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV62forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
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
	''' Copies one per-type counter; unlike ConvertItem, there is no Nothing check on source.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter

		If dest Is Nothing Then
			dest = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest

	End Function

	''' <summary>
	''' Same pattern as ConvertTypeCounter, applied to per-size counters keyed by SizeCode.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then
			dest = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
		End If

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function

End Class
End Namespace
