' Converts user-authentication data objects from the V55 model to the V54 model. CreateCollection
' builds a new V54 collection, converting every source item into a fresh object. MoveCollection
' instead writes converted source items into existing destination items in place. ConvertItem does
' the per-user work, handing the auth settings to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The CAppOption is passed down only to the
' function-limit conversion of the copy, print and print-send settings.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV54.Common
Imports KOMSI = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports KOM = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports KOMC = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports KOMSIC = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports KOMPara = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports KOMSIPara = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports KOMSIDefine = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports KOMDefine = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine


Namespace V55toV54.UserAuth
Public Class CUser
	''' <summary>
	''' CUserInfo V4conv->V4 
	''' </summary>
	''' <param name="sourceList">Source Object(V4)</param>
	''' <returns>Destination Object(V4) </returns>
	Public Shared Function CreateCollection(ByVal sourceList As KOMSI.CUserInfoCollection, ByVal oAppOption As CAppOption) As KOM.CUserInfoCollection
		' Items are converted in source order and each result is appended, so the new collection
		' has one entry per source item.
		Dim destList As New KOM.CUserInfoCollection

		For Each itemSource As KOMSI.CUserInfo In sourceList
			' Passing Nothing as the destination makes ConvertItem create a new V54 user for each
			' item.
			destList.Add(ConvertItem(itemSource,Nothing, oAppOption))
		Next
		Return destList

	End Function

	''' <summary>
	''' CUserInfoCollection V4conv -> V4(2009/02/10)
	''' </summary>
	''' <param name="sourceList">変換元データオブジェクト(V4conv)</param>
	''' <param name="destList">変換先データオブジェクト(V4)</param>
	''' <param name="intStartIndex">移送開始位置</param>
	''' <returns>移送件数</returns>
	''' <param name="oAppOption">OptionManager</param>
	''' <remarks>機能情報一覧の登録リスト分移送を行います</remarks>
	Public Shared Function MoveCollection(ByVal sourceList As KOMSI.CUserInfoCollection, _
										  ByRef destList As KOM.CUserInfoCollection, _
										  ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
		Dim Index As Integer
		Dim intCount As Integer = 0
		Dim arrIndex() As Integer = Nothing
		Dim intMoveCount As Integer = 0
		Dim intRetMoveCount As Integer = 0

		' Returns 0 without moving anything when the start index is past the last
		' destination item.
		If intStartIndex > destList.Count - 1 Then
			Return intRetMoveCount
		End If

		With destList
			'編集フラグ更新されているデータのインデックスを取得
			For Index = intStartIndex To .Count - 1
				Select Case .Item(Index).EditFlag
					Case KOMDefine.EEditFlag.Appended _
					, KOMDefine.EEditFlag.Modified
						' arrIndex grows by one slot per match, so it holds exactly intCount
						' destination positions in ascending order.
						ReDim Preserve arrIndex(intCount)
						arrIndex(intCount) = Index
						intCount += 1
					Case Else
						Continue For
				End Select
			Next
			'データがない場合は以降の処理は行わない
			If intCount <= 0 Then
				Return intRetMoveCount
			End If

			'データ移送
			Dim oObj As KOMSI.CUserInfo
			' Source items are paired with the collected destination positions in order. For
			' example, with intStartIndex 1 and destination flags Appended at 1, Registered at 2
			' and Modified at 3, arrIndex is {1,3}. The first two qualifying source items are then
			' written into positions 1 and 3.
			For Each oObj In sourceList
				Select Case oObj.EditFlag
					Case KOMSIDefine.EEditFlag.Registered _
					, KOMSIDefine.EEditFlag.Appended _
					, KOMSIDefine.EEditFlag.Modified
						' Stops once every collected destination slot has been filled, so
						' qualifying source items beyond intCount are ignored.
						If intMoveCount >= intCount Then Exit For
						' The return value is not needed because ConvertItem fills the existing
						' destination object's properties directly.
						ConvertItem(oObj, .Item(arrIndex(intMoveCount)), oAppOption)
						intMoveCount += 1
				End Select

			Next
		End With
		' This is the number of destination items overwritten, which is at most intCount.
		Return intMoveCount

	End Function

	''' <summary>
	''' CUserInfo V4conv -> V4 
	''' </summary>
	''' <param name="source">変換元オブジェクト(V4conv) </param>
	''' <param name="dest">Nothing or 変換先オブジェクト(V4)</param>
	''' <returns>変換後オブジェクト(V4)</returns>
	Public Overloads  Shared Function ConvertItem(ByVal source As KOMSI.CUserInfo, ByVal dest As KOM.CUserInfo, ByVal oAppOption As CAppOption) As KOM.CUserInfo
		If source Is Nothing Then
			Return Nothing
		End If
		' When a destination is supplied, its properties are overwritten, but AuthUserSetting and
		' AuthCounter are replaced with new objects further down.
		If dest Is Nothing Then
			dest = New KOM.CUserInfo
		End If

		Dim ii As Integer
		With dest
			'AuthUserSetting
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

			If Not source.UserAuthData Is Nothing Then
				With .UserAuthData
					' Only the "CardAuth" method copies the card fields; for any other method the
					' destination's UserAuthData is left as it was.
					Select Case source.UserAuthData.DeviceAuthMethod
						Case "CardAuth"
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This must run after AuthUserSetting is reassigned above; otherwise
							' the new setting object would drop the copied card data.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End Select
				End With
			End If

			'AuthCounter V4conv->V4
			If source.AuthCounter IsNot Nothing Then
				' A fresh counter object and fresh lists are built each time, so counter entries
				' never merge with older destination data.
				.AuthCounter = New KOMPara.CAuthCounter

				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					' Total
					ii = 0
					.TotalCounterList = New KOMPara.CTypeCounterCollection
					' Each entry becomes a new V54 counter with the same type and count, in the
					' same order as the source list.
					For ii = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(ii), Nothing))
					Next

					' Copy
					.CopyCounterList = New KOMPara.CTypeCounterCollection
					For ii = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(ii), Nothing))
					Next

					' Print
					.PrintCounterList = New KOMPara.CTypeCounterCollection
					For ii = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(ii), Nothing))
					Next

					.ScanFaxCounterList = New KOMPara.CTypeCounterCollection
					For ii = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(ii), Nothing))
					Next

					' Size counters go through ConvertSizeCounter, which copies SizeCode instead
					' of CounterType.
					.TotalSizeCounterList = New KOMPara.CSizeCounterCollection
					For ii = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(ii), Nothing))
					Next

				End With
			End If

			'参照権限の変換(レベルと選択グループ)
			With .AuthUserSetting.ReferLicence
				' Only the level setting is taken from the source; the group list below is
				' generated, not copied.
				.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				Dim intLoop As Integer
				Dim oReferLicenceGroup As KOMPara.CUserReferLicenceGroup

				' Adds 20 groups whose ReferGroupNo values are the strings "1" through "20". Each
				' group has only its number set; nothing from the source groups is copied here.
				For intLoop = 1 To 20
					oReferLicenceGroup = New KOMPara.CUserReferLicenceGroup()
					oReferLicenceGroup.ReferGroupNo = intLoop.ToString()
					.ReferGroupSetting.ReferGroupList.Add(oReferLicenceGroup)
				Next

			End With
			' The V55 edit flag is mapped to the V54 enum through CCommon so that the destination
			' keeps its change state.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest
	End Function


	''' <summary>
	''' CauthUserSetting V4conv -> V4 
	''' </summary>
	''' <param name="source">変換元オブジェクト(V4conv) </param>
	''' <param name="dest">Nothing or 変換先オブジェクト(V4)</param>
	''' <returns>変換後オブジェクト(V4)</returns>
	Public Overloads  Shared Function ConvertAuthUserSetting(ByVal source As KOMSIPara.CAuthUserSetting, _
								ByRef dest As KOMPara.CAuthUserSetting, ByVal oAppOption As CAppOption) As KOMPara.CAuthUserSetting
		' dest is ByRef, so a caller's Nothing variable is replaced with the new object too.
		' ConvertItem passes the literal Nothing and uses only the return value.
		If dest Is Nothing Then
			dest = New KOMPara.CAuthUserSetting
		End If
		With dest
			' The sub-objects below (TotalPrint, BwPrint and so on) are read from source without
			' checks, so each must already exist on both source and dest.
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

			'AccountStop     
			.AccountStop = source.AccountStop

			'TotalPrint      
			With .TotalPrint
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

			'FunctionLimit   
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
				' Copy, print and print-send limits are translated by CCommon using the app
				' options, while scan and fax-send limits are copied unchanged.
				.EnableCopy2 = CCommon.ConvertFunctionLimitV55toV54forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
				.EnablePrint2 = CCommon.ConvertFunctionLimitV55toV54forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
				.EnablePrintSend2 = CCommon.ConvertFunctionLimitV55toV54forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
				.EnableScan2 = source.FunctionLimit.EnableScan2
				.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
			End With


			'BoxNumberLimit  
			With .BoxNumberLimit
				' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
				' two forms stay consistent with the source.
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With



		End With
		Return dest
	End Function


	''' <summary>
	''' CTypeCounter レスポンスV4conv -> V4 
	''' </summary>
	''' <param name="source">変換元オブジェクト(V4conv) </param>
	''' <param name="dest">Nothing or 変換先オブジェクト(V4)</param>
	''' <returns>変換後オブジェクト(V4)</returns>
	Public Overloads  Shared Function ConvertTypeCounter(ByVal source As KOMSIPara.CTypeCounter, _
								ByRef dest As KOMPara.CTypeCounter) As KOMPara.CTypeCounter
		' The same create-if-Nothing pattern as ConvertAuthUserSetting applies. Only the counter
		' type and count are carried over.
		If dest Is Nothing Then
			dest = New KOMPara.CTypeCounter
		End If
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest

	End Function


	''' <summary>
	''' CSizeCounter レスポンスV4conv -> V4 
	''' </summary>
	''' <param name="source">変換元オブジェクト(V4conv) </param>
	''' <param name="dest">Nothing or 変換先オブジェクト(V4)</param>
	''' <returns>変換後オブジェクト(V4)</returns>
	Public Overloads  Shared Function ConvertSizeCounter(ByVal source As KOMSIPara.CSizeCounter, _
								ByRef dest As KOMPara.CSizeCounter) As KOMPara.CSizeCounter
		' The same create-if-Nothing pattern applies. Only the size code and its count are carried
		' over.
		If dest Is Nothing Then
			dest = New KOMPara.CSizeCounter
		End If
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest

	End Function
End Class
End Namespace
