' Converts user authentication records from the V55 data objects into the V511s data objects.
' ConvertItem builds one destination user: ConvertAuthUserSetting supplies its settings, and
' ConvertTypeCounter and ConvertSizeCounter supply its counter lists. CreateCollection builds a
' new destination list from every source user. MoveCollection instead writes converted users over
' existing destination entries that are flagged Appended. No state is kept between calls, so the
' methods can be called in any order.
#Region " Option "
Option Strict OFF
Option Explicit On
#End Region

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.Common


Namespace V55tov511s.UserAuth

	''' <summary>
	''' Holds only Shared functions with no fields, so each conversion depends only on its arguments
	''' and the application option passed in.
	''' </summary>
	Public Class CUser

		''' <summary>
		''' Passes Nothing as the destination, so each entry is a new object. A Nothing source item
		''' adds a Nothing entry, because ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfoCollection

			Dim destList As New DataObjectV511s.Device.UserAuth.CUserInfoCollection

			For Each source As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(source, Nothing, oAppOption))
			Next

			Return destList

		End Function

		''' <summary>
		''' Overwrites destination entries in place instead of adding new ones, and returns how many
		''' source users were written. The destList items are changed, but the list reference is
		''' never reassigned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			Dim intCnt As Integer
			Dim intCntStore As Integer
			Dim ArrayList() As Integer = Nothing

			intCntStore = 0
			Dim intIndex As Integer = 0

			' Start positions past the last index of destList leave it untouched, and the
			' function returns 0.
			If intStartIndex <= destList.Count - 1 Then

				' Records, in order, the index of each destination entry from intStartIndex onward
				' whose EditFlag is Appended. For example, with intStartIndex 2 and five entries
				' where only 2 and 4 are Appended, ArrayList becomes {2, 4} and intCntStore
				' becomes 2.
				For intCnt = intStartIndex To destList.Count - 1
					Select Case destList.Item(intCnt).EditFlag
						Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
							' The array grows by one slot for each match, so its length always
							' equals intCntStore.
							ReDim Preserve ArrayList(intCntStore)
							ArrayList(intCntStore) = intCnt
							intCntStore = intCntStore + 1
						Case Else
					End Select
				Next intCnt

				If intCntStore > 0 Then

					Dim sourceItem As DataObjectV55.Device.UserAuth.CUserInfo

					' Source users flagged Appended or Modified fill the recorded slots in turn,
					' and users with any other flag are skipped. Continuing the example, with
					' sources flagged Appended, Modified and Appended, the first goes into entry 2
					' and the second into entry 4.
					For Each sourceItem In sourceList
						Select Case sourceItem.EditFlag
							Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

								' Stops once every recorded slot has been used, so the third
								' source in the example is not converted.
								If intIndex >= intCntStore Then Exit For
								ConvertItem(sourceItem, destList.Item(ArrayList(intIndex)), oAppOption)

								intIndex = intIndex + 1
							Case Else
						End Select
					Next sourceItem

				End If

			End If

			' The result is the number of slots filled, which is never more than intCntStore and
			' is 0 when nothing matched.
			Return intIndex

		End Function

		''' <summary>
		''' Fills dest when one is given, or a new object when it is Nothing. A Nothing source
		''' returns Nothing and leaves dest untouched.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV511s.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfo

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV511s.Device.UserAuth.CUserInfo
			End If

			With dest

				' Replaces the destination settings with a newly built object, so settings already
				' held by dest are discarded.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If source.UserAuthData IsNot Nothing Then

					With .UserAuthData

						' Only the "CardAuth" method is copied. For any other method, the
						' destination authentication data keeps its existing values.
						Select Case source.UserAuthData.DeviceAuthMethod
							Case "CardAuth"
								.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
								.AuthNo = source.UserAuthData.AuthNo
								.AuthDataSize = source.UserAuthData.AuthDataSize
								.AuthData = source.UserAuthData.AuthData
								.CardType = source.UserAuthData.CardType
								' Card data is written into the settings object created above, so
								' this step must run after ConvertAuthUserSetting.
								dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End Select

					End With

				End If

				If source.AuthCounter IsNot Nothing Then

					' A new counter object is created only when the source has one. Otherwise dest
					' keeps its existing AuthCounter.
					.AuthCounter = New DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter

					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer = 0
						.TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
						' Each of the five counter lists is rebuilt from scratch, and the items
						' are converted one by one in the same order as the source.
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With
				End If

				' Copies the refer level onto the new settings object. This reads
				' source.AuthUserSetting directly, as ConvertAuthUserSetting did.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Appends twenty refer groups numbered "1" to "20" as strings. Only their
					' numbers are set, and nothing is copied from the source.
					For Num As Integer = 1 To 20
						Dim ReferGroup As New DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
						ReferGroup.ReferGroupNo = Num.ToString
						.ReferGroupList.Add(ReferGroup)
					Next
				End With


				' The edit flag is translated between the two enum types by CCommon.GetEditFlag,
				' not copied directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' Copies the settings field by field into dest, creating dest when it is Nothing. Because
		''' dest is ByRef, a caller's Nothing variable also receives the new object.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting

			If dest Is Nothing Then
				dest = New DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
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
					' "FaxOnly" is turned into "Off". Every other value, including Nothing, is
					' copied unchanged.
					If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
						.EnableAddressManualInput = "Off"
					Else
						.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					End If
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

					With source.FunctionLimit
						' The five Select blocks overwrite the IsEnable flags copied above for
						' print, print send, copy, scan and fax send. "All" gives True.
						' "BlackOnly" gives the value of BulkFunctionConvertBluckOnlyIsTrue. Any
						' other value gives False. For example, with the option off, an
						' EnablePrint2 of "BlackOnly" leaves IsEnablePrint False even if the
						' source flag was True.
						Select Case .EnablePrint2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
									dest.FunctionLimit.IsEnablePrint = True
								Else
									dest.FunctionLimit.IsEnablePrint = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnablePrint = True
							Case Else
								dest.FunctionLimit.IsEnablePrint = False
						End Select

						Select Case .EnablePrintSend2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
									dest.FunctionLimit.IsEnablePrintSend = True
								Else
									dest.FunctionLimit.IsEnablePrintSend = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnablePrintSend = True
							Case Else
								dest.FunctionLimit.IsEnablePrintSend = False
						End Select

						Select Case .EnableCopy2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
									dest.FunctionLimit.IsEnableCopy = True
								Else
									dest.FunctionLimit.IsEnableCopy = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnableCopy = True
							Case Else
								dest.FunctionLimit.IsEnableCopy = False
						End Select

						Select Case .EnableScan2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
									dest.FunctionLimit.IsEnableScan = True
								Else
									dest.FunctionLimit.IsEnableScan = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnableScan = True
							Case Else
								dest.FunctionLimit.IsEnableScan = False
						End Select

						Select Case .EnableFaxSend2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
									dest.FunctionLimit.IsEnableFaxSend = True
								Else
									dest.FunctionLimit.IsEnableFaxSend = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnableFaxSend = True
							Case Else
								dest.FunctionLimit.IsEnableFaxSend = False
						End Select

						' These three permissions are set to True regardless of the source,
						' replacing the values copied in the earlier With blocks.
						dest.ColorSend.IsSend = True
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True

					End With

				End With

				' Both the pair IsLimitOn and Limit and the pair LimitOn and LimitValue are
				' carried over as they are.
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
		''' Copies the counter type and count, creating dest when it is Nothing. A caller passing a
		''' Nothing variable ByRef gets that variable set as well.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

			If dest Is Nothing Then
				dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count

			End With

			Return dest

		End Function

		''' <summary>
		''' Copies the size code and count, in the same pattern as ConvertTypeCounter.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter

			If dest Is Nothing Then
				dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

	End Class

End Namespace
