' Converts V521 user-authentication records into their V72 counterparts. CreateCollection builds a
' fresh destination list, while MoveCollection overwrites entries already in a destination list.
' Both send every user through ConvertItem. ConvertItem hands the settings block to
' ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome travels down to ConvertAuthUserSetting, where it changes the colour-related
' function limits; oAppOption is passed along but not read by any of these methods.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V521toV72.Common

Namespace V521toV72.UserAuth
	Public Class CUser
		''' <summary>
		''' Converts each source item into a newly created destination object, so the result has one
		''' entry per source item in source order. An empty source gives an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection,
			oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) _
			As DataObjectV72.Device.UserAuth.CUserInfoCollection
			Dim toList As New DataObjectV72.Device.UserAuth.CUserInfoCollection
			For Each child As DataObjectV521.Device.UserAuth.CUserInfo In sourceList
				toList.Add(ConvertItem(child, Nothing, oAppOption, IsMonochrome))
			Next
			Return toList
		End Function

		''' <summary>
		''' Overwrites destination entries in place rather than appending, and returns how many
		''' source items were written. destList is never reassigned, so only the objects it already
		''' holds change. Example: with four destination entries where only entries 1 and 3 are
		''' Deleted or Modified and intStartIndex 0, slots 1 and 3 are collected. Three qualifying
		''' source items then fill slots 1 and 3, the third is not moved, and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection(sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection,
			intStartIndex As Integer, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer
			Dim indexList As Integer() = Nothing
			Dim i As Integer = 0
			Dim j As Integer = 0

			' Only runs when intStartIndex is at most the last index. Starting beyond the last
			' entry changes nothing and returns 0.
			If intStartIndex < destList.Count Then
				For index As Integer = intStartIndex To destList.Count - 1
					Select Case destList(index).EditFlag
						Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
							' The index array grows by one per matching slot, so i ends as the
							' number of reusable slots, and indexList stays Nothing when none
							' match.
							ReDim Preserve indexList(i)
							indexList(i) = index
							i += 1
					End Select
				Next
				' With no reusable slot, no source item is read and 0 is returned.
				If i > 0 Then
					' Source items marked none, add or change are written, in order, into the
					' collected destination slots. Each item uses the next slot; once every slot
					' is filled, the remaining items are not moved. Deleted source items are
					' skipped and use no slot.
					For Each child As DataObjectV521.Device.UserAuth.CUserInfo In sourceList
						Select Case child.EditFlag
							Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered,
								DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
								' This check runs only for qualifying items, so the loop ends at
								' the first qualifying item that finds every slot already used.
								If j >= i Then Exit For
								ConvertItem(child, destList(indexList(j)), oAppOption, IsMonochrome)
								j += 1
						End Select
					Next
				End If
			End If
			Return j
		End Function

		''' <summary>
		''' Fills dest when one is given and creates a new object otherwise, and returns that same
		''' object. A Nothing source returns Nothing without touching dest.
		''' </summary>
		Public Shared Function ConvertItem(source As DataObjectV521.Device.UserAuth.CUserInfo, dest As DataObjectV72.Device.UserAuth.CUserInfo,
			oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfo
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CUserInfo()
			With dest
				' AuthUserSetting is always replaced by a newly built object because Nothing is
				' passed as its destination. Any settings an existing dest held are therefore
				' discarded before the steps below add to the new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						' Only the card method is carried over; for any other method string,
						' dest.UserAuthData keeps whatever it already held. The card data is also
						' copied into the new AuthUserSetting here, because ConvertAuthUserSetting
						' does not copy it.
						Select Case source.UserAuthData.DeviceAuthMethod
							Case "CardAuth"
								.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
								.AuthNo = source.UserAuthData.AuthNo
								.AuthDataSize = source.UserAuthData.AuthDataSize
								.AuthData = source.UserAuthData.AuthData
								.CardType = source.UserAuthData.CardType
								dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End Select
					End With
				End If
				' When the source has no counter block, dest keeps its existing AuthCounter.
				' Otherwise a new one replaces it, and all five lists are rebuilt item by item so
				' their counts match the source lists.
				If source.AuthCounter IsNot Nothing Then
					.AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim i As Integer = 0
						.TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next
						.CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next
						.PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next
						.ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next
						.TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				' The reference level is copied here because ConvertAuthUserSetting does not touch
				' ReferLicence.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim CurrentReferGroup As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' Twenty groups numbered "1" through "20" are appended to the freshly built
					' setting; no group data is read from the source.
					For i As Integer = 1 To 20
						CurrentReferGroup = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
						CurrentReferGroup.ReferGroupNo = i.ToString
						.ReferGroupList.Add(CurrentReferGroup)
					Next
				End With
				' The edit flag is mapped through CCommon.GetEditFlag rather than assigned
				' directly, since the V521 and V72 flags are separate enum types.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' source must not be Nothing, because every line reads a member from it and would throw a
		''' NullReferenceException. When dest is Nothing, a new object is created and, since dest is
		''' ByRef, written back to the caller's variable as well as returned.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(source As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting,
			ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
			If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting()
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
				.SynchronizedTrack = source.SynchronizedTrack
				Const DEF_VALUE_USER As String = "All"
				Const DEF_VALUE_MONOCHROME As String = "BlackOnly"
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
					' For monochrome devices the value "BlackOnly" is rewritten to "All" in the
					' copy, print and print-send limits, and any other value is copied unchanged.
					' Colour devices receive all three as they are. The scan and fax limits below
					' are copied in both cases.
					If IsMonochrome = False Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						If source.FunctionLimit.EnableCopy2 = DEF_VALUE_MONOCHROME Then
							.EnableCopy2 = DEF_VALUE_USER
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If
						If source.FunctionLimit.EnablePrint2 = DEF_VALUE_MONOCHROME Then
							.EnablePrint2 = DEF_VALUE_USER
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If
						If source.FunctionLimit.EnablePrintSend2 = DEF_VALUE_MONOCHROME Then
							.EnablePrintSend2 = DEF_VALUE_USER
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					End If
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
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

		''' <summary>
		''' Copies the counter type and count. When dest is Nothing, a new object is created and,
		''' through ByRef, also written back to the caller.
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter,
			ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the size code and count. When dest is Nothing, a new object is created and,
		''' through ByRef, also written back to the caller.
		''' </summary>
		Public Shared Function ConvertSizeCounter(source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter,
			ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

	End Class
End Namespace
