' Converts user authentication records from the V74 device data model into the V51 model.
' CreateCollection builds a new V51 collection by passing every V74 user through ConvertItem.
' ConvertItem calls ConvertAuthUserSetting for the user's settings, and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. MoveCollection instead writes Modified V74 users, in
' order, into existing Modified slots of a V51 collection. Each Convert helper follows one
' pattern: when the destination is Nothing it creates one, then copies field by field and returns
' the destination.
Imports plugin_interface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports device_v51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports device_v74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device


Namespace V74toV51.UserAuth
#Region "User"
	''' <summary>
	''' Class for converting UserInfo
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

		''' <summary>
		''' Create UserInfo collection
		''' </summary>
		''' <param name="sourceList">UserInfo collection of source</param>
		''' <param name="oAppOption">Application option</param>
		''' <returns>destination data</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As device_v74.UserAuth.CUserInfoCollection _
												, ByVal oAppOption As plugin_interface.AppOption.CAppOption) As device_v51.UserAuth.CUserInfoCollection
			' Each source user yields exactly one entry, so the result has the same count and
			' order as sourceList. A Nothing entry in the source is added as Nothing, because
			' ConvertItem returns Nothing for it.
			Dim ret As New device_v51.UserAuth.CUserInfoCollection

			For Each userV74 As device_v74.UserAuth.CUserInfo In sourceList
				' Passing Nothing as dest makes ConvertItem build a new V51 user for every entry.
				ret.Add(ConvertItem(userV74, Nothing, oAppOption))
			Next userV74

			Return ret
		End Function

		''' <summary>
		''' Move changed items of sourceV74 to sourceV51
		''' currently and hereafter, only the edited items must be appeared in the response data, since &lt;Users&gt; as the txnResponseDeviceData.xsd, therefore this method is never called
		''' </summary>
		''' <param name="sourceList">source data</param>
		''' <param name="destList">destination data</param>
		''' <param name="intStartIndex">start index of source</param>
		''' <param name="oAppOption">Application option</param>
		''' <returns>Number of item. This value is equal to 0 when no value is converted.</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As device_v74.UserAuth.CUserInfoCollection _
											  , ByRef destList As device_v51.UserAuth.CUserInfoCollection _
											  , ByVal intStartIndex As Integer _
											  , ByVal oAppOption As plugin_interface.AppOption.CAppOption) As Integer
			' j counts the source users actually written and becomes the return value. index holds
			' the destination positions chosen for overwriting, and indexIndex is how many were
			' found.
			Dim j As Integer = 0
			Dim index() As Integer = Nothing
			Dim indexIndex As Integer = 0
			Dim i As Integer = 0

			With destList
				'Get index of destination to be changed.
				If (intStartIndex <= .Count - 1) Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case device_v51.Common.CEnumDefine.EEditFlag.Modified, _
								 device_v51.Common.CEnumDefine.EEditFlag.Modified
								' The array grows by one slot per match and keeps earlier
								' positions, so index ends up in ascending order.
								ReDim Preserve index(indexIndex)
								index(indexIndex) = i
								indexIndex += 1
						End Select
					Next i

					'---update/delete change the Item
					If (indexIndex > 0) Then
						' Source and destination are paired purely by order: the n-th Modified
						' source user overwrites the destination at index(n). Example: with start
						' 2 and destination items 2 and 4 Modified, index = {2, 4}. With three
						' Modified source users, the first two go to items 2 and 4, the third
						' reaches the Exit For, and 2 is returned.
						For Each userV74 As device_v74.UserAuth.CUserInfo In sourceList
							Select Case userV74.EditFlag
								Case device_v74.Common.CEnumDefine.EEditFlag.Modified, _
									 device_v74.Common.CEnumDefine.EEditFlag.Modified, _
									 device_v74.Common.CEnumDefine.EEditFlag.Modified
									If j >= indexIndex Then Exit For
									' The existing destination item is handed to ConvertItem, so
									' it is updated in place and the returned reference is not
									' needed.
									ConvertItem(userV74, .Item(index(j)), oAppOption)
									j += 1
							End Select
						Next userV74

					End If

				End If
			End With

			Return (j)
		End Function

		''' <summary>
		''' Convert UserInfo
		''' </summary>
		''' <param name="source">source data</param>
		''' <param name="dest">destination data</param>
		''' <param name="oAppOption">application option</param>
		''' <returns>destination data</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As device_v74.UserAuth.CUserInfo _
										   , ByVal dest As device_v51.UserAuth.CUserInfo _
										   , ByVal oAppOption As plugin_interface.AppOption.CAppOption) As device_v51.UserAuth.CUserInfo
			' A Nothing source returns Nothing without touching dest, even when a dest was
			' supplied.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New device_v51.UserAuth.CUserInfo
			End If

			With dest
				' The settings object is rebuilt from scratch because Nothing is passed as dest.
				' Any AuthUserSetting already on a supplied dest is therefore replaced rather than
				' merged.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						' Authentication data is carried over only for card authentication; for
						' any other method the destination UserAuthData fields keep whatever
						' values they had. The card data is also copied onto the newly built
						' settings, so this step must come after the assignment above.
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

				If source.AuthCounter IsNot Nothing Then
					' A new counter object replaces any existing one, and each list is rebuilt. An
					' empty source list gives Count - 1 = -1, so its loop runs zero times and the
					' V51 list stays empty. When source.AuthCounter is Nothing, the destination
					' counter is left as it was.
					.AuthCounter = New device_v51.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim j As Integer = 0

						.TotalCounterList = New device_v51.UserAuth.Parameter.CTypeCounterCollection
						For j = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(j), Nothing))
						Next j

						.CopyCounterList = New device_v51.UserAuth.Parameter.CTypeCounterCollection
						For j = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing))
						Next j

						.PrintCounterList = New device_v51.UserAuth.Parameter.CTypeCounterCollection
						For j = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(j), Nothing))
						Next j

						.ScanFaxCounterList = New device_v51.UserAuth.Parameter.CTypeCounterCollection
						For j = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(j), Nothing))
						Next j

						.TotalSizeCounterList = New device_v51.UserAuth.Parameter.CSizeCounterCollection
						For j = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), Nothing))
						Next j
					End With

				End If

				'---set of Refer Level / Refer Group

				'---set refer level
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' Only the refer level is taken from the source; the refer group list below is
					' not.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				'---set refer group (20 numbers)
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Appends twenty groups numbered "1" through "20" without copying any group
					' data from the source.
					For i As Integer = 1 To 20
						Dim refgroup As New device_v51.UserAuth.Parameter.CUserReferLicenceGroup
						refgroup.ReferGroupNo = i.ToString()
						.ReferGroupList.Add(refgroup)
					Next

				End With

				' The V74 edit flag is translated into the V51 enum by the shared helper rather
				' than copied directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

		''' <summary>
		''' Convert AuthUserSetting
		''' </summary>
		''' <param name="source">source data</param>
		''' <param name="dest">destination data</param>
		''' <param name="oAppOption">application option</param>
		''' <returns>destination data</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As device_v74.UserAuth.Parameter.CAuthUserSetting _
													  , ByRef dest As device_v51.UserAuth.Parameter.CAuthUserSetting _
													  , ByVal oAppOption As plugin_interface.AppOption.CAppOption) As device_v51.UserAuth.Parameter.CAuthUserSetting
			' Because dest is ByRef, a destination created here is also seen through the caller's
			' variable, not only through the return value. ConvertItem passes Nothing, so a new
			' settings object is built on each of its calls.
			If dest Is Nothing Then
				dest = New device_v51.UserAuth.Parameter.CAuthUserSetting
			End If

			With dest

				'---Basic Authentication information
				.AuthNo = source.AuthNo
				' Every member read here is dereferenced without a check. A Nothing source, or a
				' Nothing TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit or
				' BoxNumberLimit, raises a NullReferenceException.
				.UserType = source.UserType

				'---address information
				.Address = source.Address

				'---user name
				.UserName = source.UserName

				'---password
				.OverWritePassword = source.OverWritePassword
				.Password = source.Password

				'---Target Track ID / Track Name
				.TargetTrackType = source.TargetTrackType
				.TrackID = source.TrackID
				.TrackName = source.TrackName

				.IconID = source.IconID
				.AccountStop = source.AccountStop

				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'---set Black Print
				With .BwPrint
					' The IsPrint value copied here is later overwritten with True, so only the
					' limit fields keep source values; the same applies to ColorPrint and
					' ColorSend.IsSend.
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'---set Full Color Print
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'---set Full Color Send
				.ColorSend.IsSend = source.ColorSend.IsSend

				'---set Function Limit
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

					' The three print-related "2" limits go through the conversion helper together
					' with the application option. Scan2 and FaxSend2 below are copied unchanged.
					.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV74toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
					.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV74toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
					.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV74toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
					'Scan2
					.EnableScan2 = source.FunctionLimit.EnableScan2
					'FaxSend2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

				End With

				'---some setting is FULL ACCESS
				.ColorSend.IsSend = True
				' These three assignments come after the copies above and override them. The V51
				' result therefore always allows color send, color print and black print, whatever
				' the V74 source says.
				.ColorPrint.IsPrint = True
				.BwPrint.IsPrint = True

				'---set User Box Limit
				With .BoxNumberLimit
					' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
					' as-is, with no reconciliation between them.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' Convert TypeCounter
		''' </summary>
		''' <param name="source">source data</param>
		''' <param name="dest">destination data</param>
		''' <returns>destination data</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As device_v74.UserAuth.Parameter.CTypeCounter _
												  , ByRef dest As device_v51.UserAuth.Parameter.CTypeCounter) As device_v51.UserAuth.Parameter.CTypeCounter
			' ConvertItem passes Nothing here, so each counter entry becomes a new object rather
			' than reusing an existing one.
			If dest Is Nothing Then
				dest = New device_v51.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				' Counter type and count are copied without any range check or value mapping.
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Convert SizeCounter
		''' </summary>
		''' <param name="source">source data</param>
		''' <param name="dest">destination data</param>
		''' <returns>destination data</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As device_v74.UserAuth.Parameter.CSizeCounter _
												  , ByRef dest As device_v51.UserAuth.Parameter.CSizeCounter) As device_v51.UserAuth.Parameter.CSizeCounter
			' A size counter is converted the same way: a new object is created when dest is
			' Nothing, and its size code and count are copied unchanged.
			If dest Is Nothing Then
				dest = New device_v51.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class

#End Region   ' User 


End Namespace
