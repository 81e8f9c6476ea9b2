' Converts user-authentication records from the v3 data-object model into the v4 model.
' CreateCollection builds a new collection of freshly converted users, while MoveCollection writes
' converted data into existing destination users. ConvertItem is the per-user core. It calls
' ConvertAuthUserSetting for the settings block and ConvertTypeCounter and ConvertSizeCounter for
' each counter list. The CAppOption passed through decides how enabled functions map to color
' modes. Every member is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V32toV612.UserAuth
Public Class CUser

 ''' <summary>
 ''' Produces one destination item per source item, in source order. It passes Nothing as the target
 ''' so ConvertItem allocates each object. An empty source gives an empty collection, and a Nothing
 ''' source item adds Nothing, because ConvertItem returns Nothing for it.
 ''' </summary>
 Public Shared Function CreateCollection( _
              ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
		Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
		Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
		For Each sourceItem In sourceList
			dest.Add(ConvertItem(sourceItem, Nothing, oAppOption))
		Next
		Return dest
	End Function

	''' <summary>
	''' Pairs source and destination items in order and returns how many it wrote. Only destination
	''' items from intStartIndex onward that are flagged Modified or Appended are eligible. Only
	''' source items flagged Appended, Modified or Deleted are used. Example: destination items 2 to
	''' 5 are flagged Appended, another flag, Modified and Modified, with intStartIndex 2. The slots
	''' are then {2,4,5}, so with four qualifying source items only the first three are written and
	''' 3 is returned.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
		Dim i As Integer = 0
		Dim DestIndex As Integer = 0
		Dim count As Integer = 0
		Dim iArr() As Integer = Nothing
		Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

		With destList
			' A start index at or past the end skips everything and returns 0.
			If intStartIndex < .Count Then
				For i = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, _
									DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
						Case Else
							Continue For
					End Select
					' The index array grows by one per eligible slot, so iArr(k) holds the
					' destination index of the k-th slot.
					ReDim Preserve iArr(count)
					iArr(count) = i
					count += 1
				Next

				' With no eligible slots the source is never scanned and 0 is returned.
				If count > 0 Then
					For Each sourceItem In sourceList
						Select Case sourceItem.EditFlag
							Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
										DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
										DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
							Case Else
								Continue For
						End Select

						' Each qualifying source item takes the next collected slot, until the
						' slots run out.
						If DestIndex >= count Then Exit For
						' The return value is ignored because ConvertItem fills the existing
						' destination object in place.
						ConvertItem(sourceItem, .Item(iArr(DestIndex)), oAppOption)
						DestIndex += 1
					Next
				End If
			End If
		End With
		Return DestIndex
	End Function

	''' <summary>
	''' A Nothing source returns Nothing. A given dest is overwritten in place; otherwise a new user
	''' object is created and returned.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo
		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo()
		With dest
			If Not source.AuthUserSetting Is Nothing Then
				' Passing Nothing makes ConvertAuthUserSetting build a new settings object. That
				' object replaces whatever dest held, even when MoveCollection is reusing an item.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			End If
			'UserAuthData-----------------------------------------------------------
			If Not source.UserAuthData Is Nothing Then
				' When the source method is BiometricAuth, none of these fields are copied, so the
				' destination keeps its existing auth data.
				With .UserAuthData
					'Bug #26854: Bio-authentication items are not always displayed on the screen
					If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType
						' ConvertAuthUserSetting does not copy CardAuthData, so it is carried over
						' here, and only together with non-biometric auth data.
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End If
				End With
			End If

			'AuthCounter------------------------------
			If Not source.AuthCounter Is Nothing Then
				' The counter block and its five lists are rebuilt from scratch, so a reused
				' destination keeps no old counter entries.
				.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthCounter()
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType
					Dim i As Integer = 0

					.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
					' Each entry becomes a new converted counter; an empty source list leaves the
					' new list empty.
					For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
					Next

					.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
					Next

					.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
					Next

					.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
					Next

					' Size counters go through ConvertSizeCounter, which keeps each entry's
					' SizeCode with its count.
					.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
					For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
					Next
				End With
			End If

			'BUG #25639 AppInfo:Custom Services-Always0value setting with service's item deleted from static admin
			'Refer Level
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				' The refer-level flag and value are copied directly from the source settings.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			'Refer Group
			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				Dim i As Integer
				Dim CustomServices As CUserReferLicenceGroup
				' Twenty group entries numbered "1" through "20" are appended to ReferGroupList.
				' Their numbers come from the loop, not from the source, and existing entries in
				' the list are not removed.
				For i = 1 To 20
					CustomServices = New CUserReferLicenceGroup()
					CustomServices.ReferGroupNo = i.ToString()
					.ReferGroupList.Add(CustomServices)
				Next
			End With
			' The v3 edit flag is mapped to the v4 enumeration by the shared common helper.
			.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function

	''' <summary>
	''' Copies one user's identity, function permissions and limits. Because dest is ByRef, a caller
	''' passing its own variable gets the newly allocated object back in it.
	''' </summary>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting()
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
			' SynchronizedTrack is derived from TrackName. A name such as "Sales" gives "On",
			' while an empty or Nothing name gives "Off".
			If Not String.IsNullOrEmpty(.TrackName) Then
				.SynchronizedTrack = "On"
			Else
				.SynchronizedTrack = "Off"
			End If
			'RF255V61 FunctionLimit
			With .FunctionLimit
				.IsEnablePrint =source.FunctionLimit.IsEnablePrint
				.IsEnableScan =source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend =source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy =source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend =source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox =source.FunctionLimit.IsEnableBox
				.IsEnableScanToUsb=source.FunctionLimit.IsEnableScanToUsb

                ' A disabled function gives "Off". An enabled function gives "All" when
                ' BulkFunctionConvertTrueIsColor is set. Without that option it gives "BlackOnly"
                ' only if BwPrint.IsPrint is true; otherwise EnablePrint2 keeps its prior value.
                ' Example: print enabled, option off and IsPrint False leaves EnablePrint2
                ' unchanged.
                If source.FunctionLimit.IsEnablePrint = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ' Print-send uses the same three-way mapping as print, including the
                ' BwPrint.IsPrint check.
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan does not consult BwPrint, so when enabled without the color option it
                ' becomes "BlackOnly".
                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ' Copy follows the print rule and depends on BwPrint.IsPrint when the color option
                ' is off.
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ' Fax send, like scan, falls to "BlackOnly" whenever it is enabled and the color
                ' option is off.
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

			'RF255V61 TotalPrint
			With .TotalPrint
				' Limit values and switches from here to the end are copied verbatim, with no
				' range checks.
				.Limit =source.TotalPrint.Limit
				.IsLimitOn =source.TotalPrint.IsLimitOn
			End With

            'RF255V61 BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

			'RF255V61 ColorPrint
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With


			'RF255V61 ColorSend
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			'RF255V61 BoxNumberLimit
			With .BoxNumberLimit
				.IsLimitOn =source.BoxNumberLimit.IsLimitOn
				.Limit =source.BoxNumberLimit.Limit
				.LimitOn =source.BoxNumberLimit.LimitOn
				.LimitValue =source.BoxNumberLimit.LimitValue
			End With
        End With
		Return dest
	End Function

	''' <summary>
	''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
	''' ByRef, the caller's variable receives any new object.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter()
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	''' <summary>
	''' Copies the size code and count in the same way as ConvertTypeCounter, allocating dest when
	''' it is Nothing.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter()
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function
End Class
End Namespace
