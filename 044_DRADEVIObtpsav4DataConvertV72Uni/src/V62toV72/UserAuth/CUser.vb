' Converts V62 user-authentication records into V72 ones. CreateCollection builds a new V72
' collection from every source item, while MoveCollection writes into existing V72 items whose
' EditFlag is 2 or 4, pairing them in order with source items whose EditFlag is 0, 1 or 3.
' ConvertItem copies one user, passing the settings to ConvertAuthUserSetting and each counter to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag changes only three
' function-limit values. Each converter creates its target when given Nothing and returns it.
Imports mcs = DRADEVIO.bt.psa.v4.DataObjectV62
Imports mcd = DRADEVIO.bt.psa.v4.DataObjectV72
Imports taa = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports mcp1 = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports mcp2 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Namespace V62toV72.UserAuth
Public Class CUser
#Region "#退避 : CreateCollection() :  User Info List Collection に変換"
	'''************************************************************************************************
	''' <summary>
	''' User Info List Collection に変換
	''' </summary>
	''' <param name="sourceList">変換元(V62)</param>
	''' <param name="oAppOption">AppOption</param>
	''' <param name="IsMonochrome">IsMonochrome</param>
	''' <returns>変換後(V72)</returns>
	'''************************************************************************************************
	Public Overloads Shared Function CreateCollection( _
	ByVal sourceList As mcs.Device.UserAuth.CUserInfoCollection, _
	ByVal oAppOption As taa.CAppOption, _
	ByVal IsMonochrome As Boolean _
	) As mcd.Device.UserAuth.CUserInfoCollection

	' 返却値
	Dim ret As New mcd.Device.UserAuth.CUserInfoCollection


	'コントロールコレクションの全てのCUserInfo にたいして処理実施
	For Each sourceItem As mcs.Device.UserAuth.CUserInfo In sourceList

	' Passing Nothing as dest makes ConvertItem create a fresh V72 item each time, so ret gets one
	' entry per source entry, in source order.
	ret.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))

	Next

	Return ret

	End Function
#End Region

	'''************************************************************************************************
	''' <summary>
	''' User Info List 情報をコレクションに移送
	''' </summary>
	''' <param name="sourceList">変換元(V62)</param>
	''' <param name="destList">変換後(V72)</param>
	''' <param name="intStartIndex">開始番号</param>
	''' <param name="oAppOption">AppOption</param>
	''' <param name="IsMonochrome">IsMonochrome</param>
	''' <returns>処理成功数</returns>
	'''************************************************************************************************
	Public Overloads Shared Function MoveCollection( _
	ByVal sourceList As mcs.Device.UserAuth.CUserInfoCollection, _
	ByRef destList As mcd.Device.UserAuth.CUserInfoCollection, _
	ByVal intStartIndex As Integer, _
	ByVal oAppOption As taa.CAppOption, _
	ByVal IsMonochrome As Boolean _
	) As Integer

		'ローカル変数用
		Dim conbtnList() As Integer = Nothing

		'各名称用Index
		Dim indexOfEdit As Integer = 0
		' indexOfDest is both the next slot to read from conbtnList and the count of converted
		' items that is returned.
		Dim indexOfDest As Integer = 0

		Dim idx As Integer

		With destList

			'コントロール全件から、開始番号以降の
			'EditFlag = (2 or 4) [変更され、転送が必要] のコントロール番号リストを作成する

			If intStartIndex < .Count Then
				' Example: intStartIndex 3 with Count 5 scans indices 3 and 4; if only item 4 has
				' EditFlag 2, conbtnList becomes {4} and indexOfEdit becomes 1.
				For idx = intStartIndex To (.Count - 1)
					Dim flag As Integer = CInt(.Item(idx).EditFlag)
					If flag = 2 OrElse flag = 4 Then
						' The array grows by one slot per match and keeps earlier indices; it
						' stays Nothing when nothing matches, which the indexOfEdit > 0 check
						' below guards against.
						ReDim Preserve conbtnList(indexOfEdit)
						conbtnList(indexOfEdit) = idx
						indexOfEdit += 1
					End If
				Next

				'転送済数が 0 より大きい場合実行する
				If indexOfEdit > 0 Then

					'EditFlag = (2 or 4) [変更され、転送が必要] のコントロールのみ
					'UnityParameter からコントロールに情報を転送し、転送数を加算していく
					For Each sourceItem As mcs.Device.UserAuth.CUserInfo In sourceList
						' Only source items with EditFlag 0, 1 or 3 use up a target slot; other
						' items are skipped. Example: source flags {0, 2, 1} with slots {4, 7} put
						' the first source into item 4 and the third into item 7, returning 2.
						Select Case CInt(sourceItem.EditFlag)
						Case 0, 1, 3

							' Stops once every flagged target is filled, so any remaining source
							' items are not converted and the result never exceeds indexOfEdit.
							If indexOfDest >= indexOfEdit Then Exit For
							' ConvertItem updates the existing V72 item in place, so its return
							' value is not needed here.
							ConvertItem(sourceItem, .Item(conbtnList(indexOfDest)), oAppOption, IsMonochrome)
							indexOfDest += 1
						End Select
					Next

				End If
			End If
		End With

		' Returns 0 when intStartIndex is at or past the end of destList or when no item there has
		' EditFlag 2 or 4.
		Return indexOfDest

	End Function

#Region "#退避 : ConvertItem() : 個別変換処理(V62→V72)"
	'''************************************************************************************************
	''' <summary>
	''' 個別変換処理(V62→V72)
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換後</param>
	''' <param name="oAppOption">AppOption</param>
	''' <param name="IsMonochrome">IsMonochrome</param>
	''' <returns>変換後</returns>
	'''************************************************************************************************
	Public Overloads Shared Function ConvertItem(ByVal source As mcs.Device.UserAuth.CUserInfo, _
                                              ByVal dest As mcd.Device.UserAuth.CUserInfo, _
                                              ByVal oAppOption As taa.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As mcd.Device.UserAuth.CUserInfo
		' A Nothing source gives back Nothing, and no dest object is created.
		If source Is Nothing Then
			Return Nothing
		End If

		If dest Is Nothing Then
			dest = New mcd.Device.UserAuth.CUserInfo
		End If

		With dest

			' Passing Nothing makes ConvertAuthUserSetting build a new settings object, which
			' replaces whatever dest held. The card data and refer settings written below go into
			' this new object.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

			If source.UserAuthData IsNot Nothing Then
				' The UserAuthData of dest is used as it is, not created here. Only data whose
				' method is "CardAuth" is copied; for any other method dest keeps its existing
				' values.
				With .UserAuthData
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType
						' This has to come after the AuthUserSetting assignment above, or that
						' assignment would overwrite it.
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

					End If
				End With
			End If

			If source.AuthCounter IsNot Nothing Then
				' A new counter object replaces any existing one. When the source has no
				' AuthCounter, dest keeps the one it has.
				.AuthCounter = New mcd.Device.UserAuth.Parameter.CAuthCounter

				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					Dim idx As Integer
					.TotalCounterList = New mcd.Device.UserAuth.Parameter.CTypeCounterCollection
					' All five lists are rebuilt item by item in source order, so each source list
					' must be non-Nothing.
					For idx = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
					Next

					.CopyCounterList = New mcd.Device.UserAuth.Parameter.CTypeCounterCollection
					For idx = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
					Next

					.PrintCounterList = New mcd.Device.UserAuth.Parameter.CTypeCounterCollection
					For idx = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
					Next

					.ScanFaxCounterList = New mcd.Device.UserAuth.Parameter.CTypeCounterCollection
					For idx = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
					Next

					.TotalSizeCounterList = New mcd.Device.UserAuth.Parameter.CSizeCounterCollection
					For idx = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
					Next

				End With
           End If

			' The refer level is copied here rather than in ConvertAuthUserSetting, so every
			' source must have ReferLicence and its ReferLevelSetting set.
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				Dim group As mcd.Device.UserAuth.Parameter.CUserReferLicenceGroup
				Dim cnt As Integer = 1
				' Do…Loop Until runs the body before the test, so cnt takes the values 1 to 20.
				' That adds exactly 20 groups named "1" through "20"; nothing is read from the
				' source groups.
				Do
					group = New mcd.Device.UserAuth.Parameter.CUserReferLicenceGroup
					group.ReferGroupNo = cnt.ToString
					.ReferGroupList.Add(group)
					cnt += 1
				Loop Until (cnt > 20)

			End With

		.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		.IsExecuteCounterClear = source.IsExecuteCounterClear

	End With

		Return dest

	End Function
#End Region

	''' <summary>
	''' Copies the user settings field by field. dest is ByRef, so when the caller passes a Nothing
	''' variable, that variable receives the new object. Every nested part of source read below must
	''' be non-Nothing.
	''' </summary>
	Public Overloads Shared Function ConvertAuthUserSetting( _
	ByVal source As mcp1.CAuthUserSetting, _
	ByRef dest As mcp2.CAuthUserSetting, _
	ByVal oAppOption As taa.CAppOption, _
	ByVal IsMonochrome As Boolean _
	) As mcp2.CAuthUserSetting

	'返却値判定
	If dest Is Nothing Then dest = New mcp2.CAuthUserSetting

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


			' On a colour device the three copy and print limits pass through unchanged.
			If (IsMonochrome = False) Then
				.EnableCopy2 = source.FunctionLimit.EnableCopy2
				.EnablePrint2 = source.FunctionLimit.EnablePrint2
				.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
			Else
				' On a monochrome device "BlackOnly" becomes "All" and any other value is copied.
				' Example: EnablePrint2 "BlackOnly" with IsMonochrome True gives "All".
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


			' Scan and fax limits are copied as they are, whatever IsMonochrome is.
			.EnableScan2 = source.FunctionLimit.EnableScan2
			.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

		End With

		' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so both forms
		' of the limit carry over.
		With .BoxNumberLimit
			.IsLimitOn = source.BoxNumberLimit.IsLimitOn
			.Limit = source.BoxNumberLimit.Limit
			.LimitOn = source.BoxNumberLimit.LimitOn
			.LimitValue = source.BoxNumberLimit.LimitValue
		End With

	End With

	Return dest

	End Function

#Region "#退避 : CTypeCounter へ変換"
	''' <summary>
	''' Copies the counter type and count. When given Nothing it creates a new target, and because
	''' dest is ByRef the caller's variable receives that object.
	''' </summary>
	Public Overloads Shared Function ConvertTypeCounter( _
ByVal source As mcp1.CTypeCounter, _
ByRef dest As mcp2.CTypeCounter) As mcp2.CTypeCounter

	'返却値判定
	If dest Is Nothing Then dest = New mcp2.CTypeCounter

	With dest
		.CounterType = source.CounterType
		.Count = source.Count
	End With

	Return dest

	End Function
#End Region

#Region "#退避 : CSizeCounter へ変換"
	''' <summary>
	''' Copies the size code and count, creating the target when it is Nothing in the same way as
	''' ConvertTypeCounter.
	''' </summary>
	Public Overloads Shared Function ConvertSizeCounter( _
ByVal source As mcp1.CSizeCounter, _
ByRef dest As mcp2.CSizeCounter) As mcp2.CSizeCounter

	'返却値判定
	If dest Is Nothing Then dest = New mcp2.CSizeCounter

	With dest
		.SizeCode = source.SizeCode
		.Count = source.Count
	End With

	Return dest

	End Function
#End Region


End Class
End Namespace
