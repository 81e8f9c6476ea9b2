' Converts user authentication records from the V34 data objects into their V70 counterparts: user
' settings, authentication data, usage counters, refer-licence settings and edit flags.
' CreateCollection builds a fresh V70 collection with one new item per source item, while
' MoveCollection writes source items over existing destination items whose edit flag marks them as
' modified or deleted. Both funnel each record through ConvertItem, which calls
' ConvertAuthUserSetting for the user setting and ConvertTypeCounter and ConvertSizeCounter for
' each counter entry. All members are Shared and keep no state between calls, so the only shared
' data is the objects passed in.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports V34DataConvert = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V34toV70
Imports V34_DataObject = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V34toV70.UserAuth
	''' <summary>
	''' Class convert data between CUserInfo (v3.4) and CUserInfo (v7.0)
	''' </summary>
	''' <remarks>Converter class from V34 to V70 of UserAuth</remarks>
	Public Class CUser

		''' <summary>Create CUserInfoCollection</summary>
		''' <param name="sourceList">Source data</param>
		''' <param name="oAppOption">Application option setting</param>
		''' <returns>CUserInfoCollection</returns>
		''' <remarks>CUserInfoCollection</remarks>
		Public Overloads Shared Function CreateCollection( _
			ByVal sourceList As V34_DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection

			'Result
			Dim objResult As New CUserInfoCollection

			'Each items
			For Each objSource As V34_DataObject.Device.UserAuth.CUserInfo In sourceList
				' ConvertItem gets Nothing as its destination, so each source item becomes a
				' brand-new V70 object, added in source order; a Nothing source item adds Nothing,
				' and an empty source returns an empty collection.
				objResult.Add(ConvertItem(objSource, Nothing, oAppOption))
			Next
			Return objResult
		End Function

		''' <summary>Move CUserInfoCollection</summary>
		''' <param name="sourceList">Source data</param>
		''' <param name="destList">Destination data</param>
		''' <param name="intStartIndex">Start index number of CDeviceInfoCollection</param>
		''' <param name="oAppOption">Application option setting</param>
		''' <returns>Start index number of next move.</returns>
		''' <remarks>Start index number of next move.</remarks>
		Public Overloads Shared Function MoveCollection( _
			ByVal sourceList As V34_DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, _
			ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			' Destination indexes that may be overwritten, grown by one element with ReDim
			' Preserve per match; it stays Nothing when no destination item qualifies.
			Dim intEditCountToDest() As Integer = Nothing
			Dim intEditCountToDestNum As Integer = 0
			' Counts the source items written so far; it indexes the next slot and is also the
			' return value.
			Dim intCountSameSourceAndDest As Integer = 0

			'Find data exists in source and dest data.
			With destList
				' The scan runs only when intStartIndex is below Count; with Count 5 it runs
				' for a start of 0 to 4 and is skipped for a start of 5.
				If intStartIndex <= (.Count - 1) Then
					For intDestCount As Integer = intStartIndex To (.Count - 1)
						' Only destination items at or after intStartIndex whose flag is Modified
						' or Deleted become slots; with flags Registered, Modified, Deleted and a
						' start of 0, the slots are indexes 1 and 2.
						Select Case .Item(intDestCount).EditFlag
							Case eEditFlag.Modified, eEditFlag.Deleted
								ReDim Preserve intEditCountToDest(intEditCountToDestNum)
								intEditCountToDest(intEditCountToDestNum) = intDestCount
								intEditCountToDestNum += 1
						End Select
					Next

					'Find data to convert to.
					If intEditCountToDestNum > 0 Then
						' Source items flagged NoSet, Add or Update are paired with the collected
						' slots in order: the first such item goes to the first slot, the second
						' to the second, and so on. Source items with any other flag take no slot,
						' and items beyond the slots are not written.
						For Each objSource As V34_DataObject.Device.UserAuth.CUserInfo In sourceList
							Select Case objSource.EditFlag
								Case V34_DataObject.Device.Common.CEnumDefine.eEditFlag.Registered, V34_DataObject.Device.Common.CEnumDefine.eEditFlag.Appended, V34_DataObject.Device.Common.CEnumDefine.eEditFlag.Modified
									If intCountSameSourceAndDest >= intEditCountToDestNum Then Exit For
									' The slot's existing object is overwritten in place, so it
									' keeps its position in destList and nothing is added or
									' removed.
									ConvertItem(objSource, .Item(intEditCountToDest(intCountSameSourceAndDest)), oAppOption)
									intCountSameSourceAndDest += 1
							End Select
						Next
					End If
				End If
			End With

			' The value is the number of items written, not an index: with two slots and three
			' qualifying source items it returns 2, and with no slots or a start past the end it
			' returns 0.
			Return intCountSameSourceAndDest
		End Function

		''' <summary>Convert one item</summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <param name="oAppOption">Application option setting</param>
		''' <returns>Destination data</returns>
		''' <remarks>Destination data</remarks>
		Public Overloads Shared Function ConvertItem( _
			ByVal source As V34_DataObject.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo,
            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

			' A missing source yields Nothing and leaves any passed destination untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New CUserInfo
			End If

			With dest
				If Not source.AuthUserSetting Is Nothing Then
					' Nothing is passed as the destination, so a newly built setting replaces
					' whatever dest held; when the source has no setting, dest keeps its current
					' one.
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				End If

				Dim work As CUserAuthData
				If Not source.UserAuthData Is Nothing Then
					' The fields below are written into the object dest already holds in
					' UserAuthData; work only shortens the access to it.
					work = .UserAuthData
					'#144053 Card type delete
					If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
						work.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						work.AuthNo = source.UserAuthData.AuthNo
						work.AuthDataSize = source.UserAuthData.AuthDataSize
						work.AuthData = source.UserAuthData.AuthData
						work.CardType = source.UserAuthData.CardType
						'#144053 Card type delete
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End If
					work = Nothing
				End If

				If Not source.AuthCounter Is Nothing Then
					' A new counter object replaces any existing one, and each of the five lists
					' below is rebuilt from empty, converting source entries in index order into
					' fresh counter objects.
					.AuthCounter = New CAuthCounter

					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim intCountAuthCounter As Integer = 0
						.TotalCounterList = New CTypeCounterCollection
						For intCountAuthCounter = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCountAuthCounter), Nothing))
						Next

						.CopyCounterList = New CTypeCounterCollection
						For intCountAuthCounter = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCountAuthCounter), Nothing))
						Next

						.PrintCounterList = New CTypeCounterCollection
						For intCountAuthCounter = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCountAuthCounter), Nothing))
						Next

						.ScanFaxCounterList = New CTypeCounterCollection
						For intCountAuthCounter = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCountAuthCounter), Nothing))
						Next

						.TotalSizeCounterList = New CSizeCounterCollection
						For intCountAuthCounter = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCountAuthCounter), Nothing))
						Next

					End With

				End If

				' The refer level values go into the setting object assigned above, or into dest's
				' own setting when the source had none to convert.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					'class CUserReferGroupSetting auto make class CUserReferLicenceGroup when call create method
					Dim objWork As CUserReferLicenceGroup
					' Twenty groups numbered "1" to "20" are appended to whatever ReferGroupList
					' already holds, so a reused destination gains twenty more entries on every
					' call.
					For intCount As Integer = 1 To 20 Step 1
						objWork = New CUserReferLicenceGroup
						objWork.ReferGroupNo = intCount.ToString
						.ReferGroupList.Add(objWork)
					Next
				End With

				' The V34 edit flag is mapped to the V70 enumeration by Common.CCommon.GetEditFlag
				' rather than cast, since the two enumerations are distinct types.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>Add or update one data CAuthUserSetting</summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <param name="oAppOption">Application option setting</param>
		''' <returns>CAuthUserSetting</returns>
		''' <remarks>CAuthUserSetting</remarks>
		Public Overloads Shared Function ConvertAuthUserSetting( _
			ByVal source As V34_DataObject.Device.UserAuth.Parameter.CAuthUserSetting,
            ByRef dest As CAuthUserSetting,
            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting


			' dest is ByRef, so when a new object is created here the caller's variable also
			' receives it; an existing object is updated field by field.
			If dest Is Nothing Then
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
				.IconID = source.IconID
                ' The track flag follows the copied name: TrackName "Sales" gives "On", while
                ' Nothing or an empty name gives "Off".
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

                    ' The boolean is kept above and also turned into a three-way string; the same
                    ' rule repeats for PrintSend, Scan, Copy and FaxSend. For example,
                    ' IsEnablePrint True with BulkFunctionConvertTrueIsColor False gives
                    ' "BlackOnly", True with it set gives "All", and False gives "Off" whatever
                    ' the option says.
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

                ' Total, black-and-white and colour print limits are copied value for value with
                ' no range check, so a source limit passes through unchanged.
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

				' Only the IsSend flag of the colour send setting is carried over.
				.ColorSend.IsSend = source.ColorSend.IsSend

				' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied,
				' leaving the destination with both forms of the box limit.
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest
		End Function

		''' <summary>Add or update one data CTypeCounter</summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>CTypeCounter</returns>
		''' <remarks>CTypeCounter</remarks>
		Public Overloads Shared Function ConvertTypeCounter( _
		ByVal source As V34_DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

			' As in the other converters, dest is ByRef, so a Nothing argument is replaced by the
			' new object; type and count are then copied unchanged.
			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>Add or update one data CSizeCounter</summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>CSizeCounter</returns>
		''' <remarks>CSizeCounter</remarks>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As V34_DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

			' Size code and count are copied unchanged into the existing or newly created object,
			' which is also returned.
			If dest Is Nothing Then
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
