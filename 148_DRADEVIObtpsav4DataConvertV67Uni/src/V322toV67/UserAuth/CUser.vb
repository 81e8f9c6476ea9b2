' Converts user-authentication records from the V322 data objects into their V67 counterparts.
' CreateCollection builds a fresh V67 collection by converting every source user. MoveCollection
' instead overwrites existing destination entries in place, pairing reusable destination slots
' with qualifying source users in order. ConvertItem does the per-user copy: it hands the settings
' to ConvertAuthUserSetting and the counters to ConvertTypeCounter and ConvertSizeCounter. The app
' option passed down the chain decides how true function flags map to colour levels.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V322toV67.Common
Namespace V322toV67.UserAuth
	Public Class CUser
		Public Shared Function CreateCollection( _
					ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
					ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
			Dim destList As New CUserInfoCollection
			For Each source As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem create a new object; a
				' Nothing source item adds Nothing to the list.
				destList.Add(CUser.ConvertItem(source, Nothing, oAppOption))
			Next
			Return destList

		End Function

		''' <summary>
		''' Returns J, the number of destination entries overwritten. For example, with five
		''' destination entries, a start index of 2 and only entries 2 and 4 Registered or Appended,
		''' intIdx becomes {2,4}. If three source users qualify, the first two overwrite entries 2
		''' and 4, the third is dropped, and the result is 2.
		''' </summary>
		Public Shared Function MoveCollection( _
					ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
				ByRef destList As CUserInfoCollection, _
				ByVal intStartIndex As Integer, _
					ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			Dim I As Integer
			Dim K As Integer
			Dim intIdx As Integer() = Nothing
			K = 0
			Dim J As Integer = 0
			Dim o As DataObjectV322.Device.UserAuth.CUserInfo
			With destList
				' If the start index is past the last entry, or the list is empty, nothing is
				' touched and 0 is returned.
				If intStartIndex <= (.Count - 1) Then
					For I = intStartIndex To .Count - 1
						' Only Registered or Appended slots may be reused. The empty Case bodies
						' fall through to the index-recording code, while any other flag skips the
						' slot.
						Select Case .Item(I).EditFlag
							Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
							Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
							Case Else
								Continue For
						End Select

						' The array grows by one element per qualifying slot, so K is always its
						' length.
						ReDim Preserve intIdx(K)
						intIdx(K) = I
						K += 1
					Next

					If K > 0 Then
						For Each o In sourceList
							Select Case o.EditFlag
								' Source users with other edit flags are skipped without using up
								' a destination slot.
								Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
									DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
									DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
									' Stops once every collected slot is filled, so surplus source
									' users are not converted.
									If J >= K Then Exit For
									' The existing destination object is filled in place, so the
									' return value is not needed.
									CUser.ConvertItem(o, .Item(intIdx(J)), oAppOption)

									J += 1
							End Select
						Next
					End If
				End If
			End With
			Return J
		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing,
		''' and returns it.
		''' </summary>
		Public Shared Function ConvertItem( _
					  ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, _
					  ByVal dest As DataObjectV67.Device.UserAuth.CUserInfo, _
					  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV67.Device.UserAuth.CUserInfo
			Dim referLicense As DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup
			Dim groupLicenseIdx As Integer

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CUserInfo
			With dest
				If Not source.AuthUserSetting Is Nothing Then
					' Passing Nothing makes the conversion build a new setting object, which
					' replaces whatever dest already held.
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				End If

				If Not source.UserAuthData Is Nothing Then
					With .UserAuthData
						' Users whose method is "BiometricAuth" keep dest's existing
						' authentication data and card data unchanged.
						If Not source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If Not source.AuthCounter Is Nothing Then
					' A new counter object and new lists are built each time, so a reused
					' destination keeps none of its old counters.
					.AuthCounter = New CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim J As Integer = 0

						.TotalCounterList = New CTypeCounterCollection
						For J = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(J), Nothing))
						Next

						.CopyCounterList = New CTypeCounterCollection
						For J = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(J), Nothing))
						Next

						.PrintCounterList = New CTypeCounterCollection
						For J = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(J), Nothing))
						Next

						.ScanFaxCounterList = New CTypeCounterCollection
						For J = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(J), Nothing))
						Next

						.TotalSizeCounterList = New CSizeCounterCollection
						For J = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(J), Nothing))
						Next
					End With
				End If

				' Only the level switch and value are copied from the source's refer-level
				' setting.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Twenty groups numbered "1" to "20" are appended regardless of source
					' content. They are added to whatever ReferGroupList already holds.
					For groupLicenseIdx = 1 To 20
						referLicense = New CUserReferLicenceGroup
						With referLicense
							.ReferGroupNo = groupLicenseIdx.ToString
						End With
						.ReferGroupList.Add(referLicense)
					Next
				End With

				' Translates the V322 edit flag into the V67 enumeration through the shared
				' helper.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function
		''' <summary>
		''' Copies the settings field by field into dest, creating it when Nothing. Because dest is
		''' ByRef, the caller's variable also receives the new object.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
			If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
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
				' The track name decides the sync switch. "Sales" gives "On", while Nothing or an
				' empty string gives "Off".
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

					'v2.4.5.1 add start
					If source.FunctionLimit.IsEnablePrint = True Then
						' Each boolean limit becomes a three-way string: false gives "Off", and
						' true gives "All" when BulkFunctionConvertTrueIsColor is set, otherwise
						' "BlackOnly". The same mapping repeats for print send, scan, copy and fax
						' send. For example, copy enabled with the option off yields EnableCopy2 =
						' "BlackOnly".
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If
					If source.FunctionLimit.IsEnablePrintSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If
					If source.FunctionLimit.IsEnableScan = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If
					If source.FunctionLimit.IsEnableCopy = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If
					If source.FunctionLimit.IsEnableFaxSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor = True Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If
					'v2.4.5.1 add end

				End With

				' Print limits and their on/off switches are copied unchanged for total,
				' black-and-white and colour printing.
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

				' Both the boolean and value forms of the box limit are carried across, so either
				' pair stays readable in V67.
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
		''' Copies the counter type and count, creating dest when Nothing. Because dest is ByRef,
		''' the caller's variable is updated as well.
		''' </summary>
		Public Shared Function ConvertTypeCounter( _
					ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
					ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		''' Same pattern as ConvertTypeCounter, but keyed by size code instead of counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter( _
					ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
					ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
