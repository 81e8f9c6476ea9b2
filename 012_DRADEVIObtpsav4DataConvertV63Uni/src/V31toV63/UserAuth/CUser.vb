' Converts user authentication records from the V31 data objects into their V63 counterparts.
' CreateCollection builds a new V63 list by passing each source item through ConvertItem with no
' destination, while MoveCollection overwrites existing destination items in place. ConvertItem
' hands the setting block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter
' or ConvertSizeCounter, then maps the edit flag through CCommon.GetEditFlag. The application
' option decides whether an enabled function becomes "All" or "BlackOnly".
Option Strict Off
Option Explicit On

Imports V31EnumDefine = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports V31UserAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V31Parameter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V31toV63.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V31toV63.UserAuth
	Public Class CUser
		''' <summary>
		''' The result has one entry per source entry, in source order. A Nothing source item adds
		''' Nothing, because ConvertItem returns Nothing for it, and an empty source gives an empty
		''' collection.
		''' </summary>
		Shared Function CreateCollection(ByVal sourceList As V31UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
			Dim destList As New CUserInfoCollection
			Dim source As V31UserAuth.CUserInfo
			
			For Each source In sourceList
				destList.Add(CUser.ConvertItem(source, Nothing, oAppOption))
			Next source
			
			Return destList
		End Function
		''' <summary>
		''' Pairs the k-th Modified source item with the k-th Modified destination item at or after
		''' intStartIndex, overwriting that destination item in place, and returns how many were
		''' converted. Example: destination items at indices 3 and 5 are Modified, intStartIndex is
		''' 2 and the source has three Modified items; the first two are written into indices 3 and
		''' 5, the third is skipped, and 2 is returned.
		''' </summary>
		Shared Function MoveCollection(ByVal sourceList As V31UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
			Dim i As Integer
			' Grows by one slot per matching destination index through ReDim Preserve and stays
			' Nothing when none match, which is why the intRecordCount > 0 check guards its use.
			Dim intIndexList() As Integer = Nothing
			Dim intRecordCount As Integer=0
			Dim intIndex As Integer=0
			Dim source As V31UserAuth.CUserInfo
			
			With destList
				' When intStartIndex is past the last index, nothing is scanned and 0 is
				' returned.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						' Only destination items flagged Modified are collected as targets; all
						' others are left untouched.
						Select Case .Item(i).EditFlag
							Case EEditFlag.Modified, _
								  EEditFlag.Modified
								ReDim Preserve intIndexList(intRecordCount)
								intIndexList(intRecordCount) = i
								intRecordCount += 1
						End Select
					Next
					
					If intRecordCount > 0 Then
						For Each source In sourceList
							Select Case source.EditFlag
								Case V31EnumDefine.EEditFlag.Modified, _
									  V31EnumDefine.EEditFlag.Modified, _
									  V31EnumDefine.EEditFlag.Modified
									' Stops once every collected destination slot has been filled,
									' so any further source items are ignored.
									If intIndex >= intRecordCount Then Exit For
									' The return value is not needed here, because the existing
									' destination object is passed as dest and filled in place.
									ConvertItem(source, .Item(intIndexList(intIndex)), oAppOption)
									intIndex += 1
							End Select
						Next
					End If
				End If
			End With
			
			Return intIndex
		End Function
		''' <summary>
		''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new CUserInfo when
		''' dest is Nothing, and returns it. Callers can therefore either use the result or rely on
		''' the in-place update.
		''' </summary>
		Shared Function ConvertItem(ByVal source As V31UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
			Dim i As Integer
			Dim j As Integer
			Dim referGroup As CUserReferLicenceGroup
			
			If source Is Nothing = True Then
				Return Nothing
			End If
			
			If dest Is Nothing = True Then
				dest = New CUserInfo
			End If
			
			With dest
				If source.AuthUserSetting Is Nothing = False Then
					' Passes Nothing as the destination, so a freshly built CAuthUserSetting
					' replaces whatever setting dest held.
					.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				End If
				
				If source.UserAuthData Is Nothing = False Then
					With .UserAuthData
						' Auth data whose method is "BiometricAuth" is not carried over; in that
						' case the destination keeps its existing UserAuthData fields and card
						' auth data.
						If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' CardAuthData is copied onto the setting object built above, not onto
							' the source's.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If
				
				If source.AuthCounter Is Nothing = False Then
					' A new CAuthCounter replaces any existing one, and each list is rebuilt from
					' scratch, so counters already in dest are discarded rather than merged.
					.AuthCounter = New CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						i = 0
						.TotalCounterList = New CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
						Next
						.CopyCounterList = New CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
						Next
						.PrintCounterList = New CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
						Next
						.ScanFaxCounterList = New CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
						Next
						.TotalSizeCounterList = New CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
						Next
					End With
				End If
				
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Appends 20 refer groups numbered "1" to "20" as strings, each a new
					' CUserReferLicenceGroup with default content; no groups are read from the
					' source here.
					For j = 1 To 20
						referGroup = New CUserReferLicenceGroup
						referGroup.ReferGroupNo = j.ToString()
						.ReferGroupList.Add(referGroup)
					Next
				End With
				
				' The edit flag is mapped from the V31 enum to the V63 enum through
				' CCommon.GetEditFlag.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			
			Return dest
		End Function
		''' <summary>
		''' dest is ByRef, so a setting object created here also becomes visible to the caller.
		''' </summary>
		Shared Function ConvertAuthUserSetting(ByVal source As V31Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
			If dest Is Nothing = True Then
				dest = New CAuthUserSetting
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
				' SynchronizedTrack is derived rather than copied: "On" when TrackName has text,
				' "Off" when it is empty or Nothing.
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
					' Each boolean enable flag becomes a three-state string: False gives "Off";
					' True gives "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
					' otherwise. For example, IsEnableCopy True with the option False yields
					' EnableCopy2 "BlackOnly". The same rule repeats for print send, scan, copy
					' and fax send, while box has no such string.
					If source.FunctionLimit.IsEnablePrint = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrint2 ="All"
						Else
							.EnablePrint2 ="BlackOnly"
						End If
					Else
						.EnablePrint2 ="Off"
					End If
					If source.FunctionLimit.IsEnablePrintSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrintSend2 ="All"
						Else
							.EnablePrintSend2 ="BlackOnly"
						End If
					Else
						.EnablePrintSend2 ="Off"
					End If
					If source.FunctionLimit.IsEnableScan = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableScan2 ="All"
						Else
							.EnableScan2 ="BlackOnly"
						End If
					Else
						.EnableScan2 ="Off"
					End If
					If source.FunctionLimit.IsEnableCopy = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableCopy2 ="All"
						Else
							.EnableCopy2 ="BlackOnly"
						End If
					Else
						.EnableCopy2 ="Off"
					End If
					If source.FunctionLimit.IsEnableFaxSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableFaxSend2 ="All"
						Else
							.EnableFaxSend2 ="BlackOnly"
						End If
					Else
						.EnableFaxSend2 ="Off"
					End If
				End With
				' The limit blocks are copied field by field into the sub-objects dest already
				' holds.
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
		''' Copies the counter type and count into dest, or into a new CTypeCounter when dest is
		''' Nothing, and returns it; ConvertSizeCounter follows the same pattern with the size code.
		''' </summary>
		Shared Function ConvertTypeCounter(ByVal source As V31Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			If dest Is Nothing = True Then
				dest = New CTypeCounter
			End If
			
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			
			Return dest
		End Function
		Shared Function ConvertSizeCounter(ByVal source As V31Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			If dest Is Nothing = True Then
				dest = New CSizeCounter
			End If
			
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			
			Return dest
		End Function
	End Class
End Namespace
