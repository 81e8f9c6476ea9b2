' Converts user authentication records from the V34 data objects to their V65 counterparts.
' CreateCollection builds a new V65 list by converting every source user. MoveCollection instead
' writes converted users into existing destination entries flagged Deleted or Modified, from a
' start index onward. Both pass each user through ConvertItem, which hands the authorization
' settings to ConvertAuthUserSetting and each usage counter to ConvertTypeCounter or
' ConvertSizeCounter. The CAppOption value is read only in ConvertAuthUserSetting, where it
' decides whether enabled functions become colour or black-only permissions.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V34toV65.UserAuth
	''' <summary>
	''' UserInfo convert class.
	''' </summary>
	Public Class CUser

#Region "Collection Convert"
		''' <summary>
		'''  UserInfo class conversion collection.
		''' </summary>
		''' <param name="sourceList">Conversion Source UserList</param>
		''' <param name="oAppOption">AppOption</param>
		''' <returns>Conversion Destination UserList</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
												  ByVal oAppOption As CAppOption) As DataObjectV65.Device.UserAuth.CUserInfoCollection
			Dim destList As New DataObjectV65.Device.UserAuth.CUserInfoCollection

			For Each sourceItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
				' Each source user becomes a newly created V65 user, because ConvertItem receives
				' Nothing as its destination. A null source item adds the Nothing that ConvertItem
				' returns, and an empty source gives an empty list.
				destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next

			Return destList
		End Function

		''' <summary>
		''' UserInfo class conversion collection. 
		''' </summary>
		''' <param name="sourceList">Conversion Source UserList</param>
		''' <param name="destList">Conversion Destination UserList</param>
		''' <param name="intStartIndex">Conversion StartIndex of Destination UserList</param>
		''' <param name="oAppOption">AppOption</param>
		''' <returns>Return the number of Conversion Source list</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
													   ByRef destList As DataObjectV65.Device.UserAuth.CUserInfoCollection, _
													   ByVal intStartIndex As Integer, _
												 ByVal oAppOption As CAppOption) As Integer

			Dim i As Integer
			' Holds the destination positions that may be overwritten, grown one slot at a time.
			' intArraySize counts those slots, and k counts the source users written so far, which
			' is also the return value.
			Dim intDestIndex() As Integer = Nothing
			Dim k As Integer
			Dim intArraySize As Integer

			intArraySize = 0
			k = 0

			' When intStartIndex is past the last destination entry, including when the
			' destination list is empty, nothing is scanned or written and 0 is returned.
			With destList
				'Get MargeData index.
				If intStartIndex <= destList.Count - 1 Then
					For i = intStartIndex To destList.Count - 1
						' Only entries marked Deleted or Modified are reusable slots; every other
						' flag skips to the next index.
						Select Case .Item(i).EditFlag
							Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted _
								, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
							Case Else
								Continue For
						End Select

						' Example: with five destination entries, a start index of 2 and flags
						' Modified, Registered, Deleted at positions 2 to 4, the slot array ends
						' as {2, 4} and intArraySize is 2.
						ReDim Preserve intDestIndex(intArraySize)
						intDestIndex(intArraySize) = i
						intArraySize = intArraySize + 1
					Next

					'Marge ModelData
					If intArraySize > 0 Then
						For Each sourceItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
							' Source users marked Registered, Appended or Modified fill the slots
							' in list order; any other source user is skipped without using a
							' slot.
							Select Case sourceItem.EditFlag
								Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered _
									, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended _
									, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified

									'ModelData copy.
									If k >= intArraySize Then Exit For
									' ConvertItem overwrites the existing V65 object at the slot
									' in place, so that entry keeps its position in the list.
									' Continuing the example, three eligible source users fill
									' positions 2 and 4, and the third ends the loop because k has
									' reached intArraySize.
									ConvertItem(sourceItem, .Item(intDestIndex(k)), oAppOption)
									k = k + 1
								Case Else
							End Select
						Next
					End If
				End If
			End With

			' Returns how many source users were written, which is at most the number of reusable
			' slots and not the size of the source list.
			Return k
		End Function


		''' <summary>
		''' UserInfo class conversion.
		''' </summary>
		''' <param name="source">Conversion Source UserInfo</param> 
		''' <param name="dest">ConversionDestination UserInfo</param> 
		''' <param name="oAppOption">AppOption</param>
		''' <returns>Conversion Destination UserInfo</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo _
										  , ByVal dest As DataObjectV65.Device.UserAuth.CUserInfo _
										  , ByVal oAppOption As CAppOption _
										  ) As DataObjectV65.Device.UserAuth.CUserInfo

			'Check
			If source Is Nothing Then Return Nothing
			' A null source yields Nothing without touching dest. Otherwise a null dest is
			' replaced by a new V65 user, so callers can either update an existing object or take
			' a new one from the return value.
			If dest Is Nothing _
				Then dest = New DataObjectV65.Device.UserAuth.CUserInfo

			' When the source has authorization settings, they replace dest's AuthUserSetting with
			' a new object, because ConvertAuthUserSetting is given Nothing as its target; values
			' already on dest's settings are not merged.
			With dest
				'UserAuthData
				If source.AuthUserSetting IsNot Nothing Then _
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				'UserAuthData
				'※UserAuthData of new UnityModel(V33~) is not integrated by copy, and respective copy is standard.
				If source.UserAuthData IsNot Nothing Then
					' Fields are written into the UserAuthData object that dest already holds;
					' none is created here.
					With .UserAuthData
						' A user whose device authentication method is exactly the string
						' BiometricAuth keeps dest's existing authentication data. Every other
						' method, including an empty one, is copied field by field.
						If Not source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' The card authentication data is taken from the source's
							' authorization settings, not from UserAuthData, and is written into
							' dest's current settings object.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				'AuthCounter
				If source.AuthCounter IsNot Nothing Then
					' The counter object and its five lists are rebuilt from scratch, so counters
					' dest held before are discarded, not merged. Each entry is a new V65 counter
					' built by ConvertTypeCounter or ConvertSizeCounter, in source order.
					.AuthCounter = New DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						Dim i As Integer

						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						'TotalCounterList
						i = 0
						.TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						'CopyCounterList
						.CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						'PrintCounterList
						.PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						'ScanFaxCounterList
						.ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						'TotalSizeCounterList
						.TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				'ReferLevelSetting
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' Refer level settings are copied onto the settings object dest now holds.
					' Unlike the sections above, this step and the group step below run whether or
					' not source.AuthUserSetting was present.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				'UserGroupSetting
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim i As Integer
					Dim temp As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup

					' Twenty refer groups numbered "1" through "20" are appended as new objects
					' with only their number set. Nothing from the source is read, and existing
					' entries are kept, so converting into the same settings object twice gives
					' two sets.
					For i = 1 To 20
						temp = New DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
						temp.ReferGroupNo = i.ToString
						.ReferGroupList.Add(temp)
					Next
				End With

				'EditFlag, IsExecuteCounterClear
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			'Return
			Return dest
		End Function

		''' <summary>
		''' UserAuthSetting class conversion.
		''' </summary>
		''' <param name="source">Conversion Source UserAuthSetting</param> 
		''' <param name="dest">ConversionDestination UserAuthSetting</param> 
		''' <returns>Conversion Destination UserAuthSetting</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting _
													, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting _
													, ByVal oAppOption As CAppOption _
													) As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting

			'Check
			If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
			' source must not be Nothing. A null dest is replaced by a new settings object, and
			' because dest is ByRef the caller's variable also receives it. Nested sections such
			' as FunctionLimit and TotalPrint are written into objects that dest already holds.
			With dest
				'AuthUserSetting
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
				'version D - SynchronizedTrack NED 
				If Not String.IsNullOrEmpty(.TrackName) Then
					' SynchronizedTrack is derived, not copied: it is "On" when the just-copied
					' TrackName is non-empty and "Off" when it is Nothing or empty.
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If

				'functionLimit
				With .FunctionLimit
					' The V34 booleans are copied unchanged and then drive the five string
					' permissions below. A false flag gives "Off"; a true flag gives "All" when
					' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For
					' example, print enabled and copy disabled under a false option give
					' EnablePrint2 "BlackOnly" and EnableCopy2 "Off".
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					'version C - IsEnableScanToUSB
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

					'version D - 2US3 Color/BQ/Restricted Scan/Box/MemoryTx
					'Version F use New Enum by option affecting
					If source.FunctionLimit.IsEnablePrint Then
						'enablePrint
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrint2 = "All"
						Else
							' convert All to BQ as default.
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					'enablePrintSend
					If source.FunctionLimit.IsEnablePrintSend Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrintSend2 = "All"
						Else
							' convert All to BQ as default.
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If

					'enableScan
					If source.FunctionLimit.IsEnableScan Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableScan2 = "All"
						Else
							' convert All to BQ as default.
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If
					'enableCopy
					If source.FunctionLimit.IsEnableCopy Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableCopy2 = "All"
						Else
							' convert All to BQ as default.
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If

					'enableFaxSend
					If source.FunctionLimit.IsEnableFaxSend Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableFaxSend2 = "All"
						Else
							' convert All to BQ as default.
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If

				End With

				'totalPrint
				With .TotalPrint
					' The limit sections are copied value for value, with no range checks or
					' conversion between the two versions.
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'BwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'ColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'ColorSend
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'BoxNumLimit
				With .BoxNumberLimit
					' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried
					' over, each from the source member of the same name.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			'Return
			Return dest
		End Function

		''' <summary>
		''' TypeCounter class conversion.
		''' </summary>
		''' <param name="source">Conversion Source TypeCounter</param> 
		''' <param name="dest">ConversionDestination TypeCounter</param> 
		''' <returns>Conversion Destination TypeCounter</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter _
												, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter _
												) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
			' A Nothing dest gets a new counter, which the ByRef parameter hands back. Every call
			' in ConvertItem passes Nothing, so each call there produces a new object. source must
			' not be Nothing.
			If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			'Return
			Return dest
		End Function

		''' <summary>
		''' SizeCounter class conversion.
		''' </summary>
		''' <param name="source">Conversion Source SizeCounter</param> 
		''' <param name="dest">ConversionDestination SizeCounter</param> 
		''' <returns>Conversion Destination SizeCounter</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter _
												, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter _
												) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
			'Check
			If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
			' Copies the paper size code and its count. As with the type counter, source must not
			' be Nothing.
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			'Return
			Return dest
		End Function

#End Region

	End Class
End Namespace
