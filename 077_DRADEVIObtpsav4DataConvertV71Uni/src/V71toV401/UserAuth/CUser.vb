' Converts user-authentication records, with their card data, usage counters and function limits,
' from V71 data objects to V401 ones. CreateCollection converts every source user into a new
' collection. MoveCollection writes converted users into existing destination slots flagged
' Registered and returns how many it filled. ConvertItem builds each user through
' ConvertAuthUserSetting and the counter helpers. The CAppOption passed down by the caller decides
' how "BlackOnly" function settings are mapped.
Option Explicit On
Option Strict On

Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DestDevice = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV401.UserAuth
	Public Class CUser
		''' <summary>
		''' 新しいコレクションを生成します.
		''' </summary>
		''' <param name="sourceList">新しいコレクションのソースになるコレクション</param>
		''' <returns>新しいコレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DestDevice.UserAuth.CUserInfoCollection
			Dim destList As New DestDevice.UserAuth.CUserInfoCollection
			For Each sourceItem As SrcDevice.UserAuth.CUserInfo In sourceList
				' Passing Nothing makes ConvertItem create a new user. oAppOption is passed
				' through untouched to the function-limit mapping.
				destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next
			Return destList
		End Function
		''' <summary>
		''' ソース側のコレクションに含まれる全てのデータをデスト側のコレクションに設定します.
		''' </summary>
		''' <param name="sourceList">全てのデータを含んでいるコレクション</param>
		''' <param name="destList">全てのデータを格納するコレクション</param>
		''' <param name="intStartIndex">デスト側コレクションのスタート位置</param>
		''' <remarks>コレクションのスタート位置を指定して, 全てのデータを設定します.</remarks>
		Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection, ByRef destList As DestDevice.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
			Dim i As Integer
			' Destination indexes that may be overwritten. It stays Nothing until the first one is
			' found.
			Dim editFlagIndex As Integer()
			Dim editFlagCount As Integer
			Dim movCount As Integer

			editFlagCount = 0
			movCount = 0

			' Nothing is moved and 0 is returned when intStartIndex is past the last index.
			If intStartIndex < destList.Count Then
				'SrcListから共通のNoをもつSrcListのNoを検索する
				'intStartIndexからdestList.Count-1までの間
				For i = intStartIndex To destList.Count - 1
					'EditFlagで対応してるindexを保管
					Select Case destList.Item(i).EditFlag
						' Only destination slots flagged Registered are collected here. Modified,
						' Deleted and every other flag leave a slot untouched.
						Case DestDevice.Common.CEnumDefine.EEditFlag.Registered, DestDevice.Common.CEnumDefine.EEditFlag.Registered
							ReDim Preserve editFlagIndex(editFlagCount)
							editFlagIndex(editFlagCount) = i
							editFlagCount = editFlagCount + 1
						Case DestDevice.Common.CEnumDefine.EEditFlag.Modified, DestDevice.Common.CEnumDefine.EEditFlag.Deleted
							'何もしない
						Case Else
							'何もしない
					End Select
				Next i
				'sourceListからデータを代入
				If editFlagCount > 0 Then
					' Source users flagged Registered, Appended or Modified fill the collected
					' slots one each, in the order they appear. Example: slots 3 and 5 with source
					' flags Modified, Deleted, Registered put the first user into 3 and the third
					' into 5, and 2 is returned.
					For Each sourceItem As SrcDevice.UserAuth.CUserInfo In sourceList
						Select Case sourceItem.EditFlag
							Case SrcDevice.Common.CEnumDefine.EEditFlag.Registered, SrcDevice.Common.CEnumDefine.EEditFlag.Appended, SrcDevice.Common.CEnumDefine.EEditFlag.Modified
								' Free slots are filled in source order. None/Created/Updated
								' source items beyond the free slots are not written.
								If movCount >= editFlagCount Then Exit For
								' The slot object is updated in place. Its AuthUserSetting,
								' counters and edit flag are replaced.
								ConvertItem(sourceItem, destList.Item(editFlagIndex(movCount)), oAppOption)
								movCount += 1
							Case Else
								'何もしない
						End Select
					Next
				End If
			End If

			' Between 0 and editFlagCount. It counts the users written, not a position in
			' destList.
			Return movCount
		End Function
		''' <summary>
		''' ソース側から渡された情報をデスト側にコピーします.
		''' </summary>
		''' <param name="source">コピー元の情報</param>
		''' <param name="dest">コピー先の情報</param>
		Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CUserInfo, ByVal dest As DestDevice.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DestDevice.UserAuth.CUserInfo
			'Sourceがnullの場合は何もしない 
			If source Is Nothing Then
				' CreateCollection still adds this Nothing as an entry.
				Return Nothing
			End If

			'Destが未生成の場合は生成する 
			If dest Is Nothing Then
				' dest is ByVal, so a user created here is returned but does not replace the
				' caller's variable.
				dest = New DestDevice.UserAuth.CUserInfo()
			End If


			With dest
				' AuthUserSetting is always a new object, so settings on an existing dest are
				' discarded. This step must run before the card data copy below, which writes into
				' the new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				If Not source.UserAuthData Is Nothing Then
					With .UserAuthData
						' Data is copied only for the CardAuth method. For any other method, or
						' when UserAuthData is Nothing, dest's UserAuthData keeps its earlier
						' contents.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' CardAuthData is read from source.AuthUserSetting, not from
							' UserAuthData, and only in the CardAuth case.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				' The counter block is replaced only when the source has one. Each list is rebuilt
				' from scratch, so an existing dest's counters are not merged in.
				If Not source.AuthCounter Is Nothing Then
					.AuthCounter = New DestDevice.UserAuth.Parameter.CAuthCounter

					With .AuthCounter
						Dim i As Integer
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						i = 0

						.TotalCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next i

						.CopyCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next i

						.PrintCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next i

						.ScanFaxCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next i

						.TotalSizeCounterList = New DestDevice.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next i
					End With


				End If

				'ReferLevelSetting（参照レベル設定）
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' Only the refer level settings come from the source licence.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim i As Integer

					' Source groups are not copied. Instead, twenty entries numbered "1" to "20"
					' are appended to the new object's ReferGroupList, and only ReferGroupNo is
					' set on each.
					For i = 1 To 20
						Dim newReferGroupNo As DestDevice.UserAuth.Parameter.CUserReferLicenceGroup = New DestDevice.UserAuth.Parameter.CUserReferLicenceGroup
						newReferGroupNo.ReferGroupNo = i.ToString

						'20個上記でデータを作成したら,それをList化してAdd
						.ReferGroupList.Add(newReferGroupNo)
					Next i
				End With


				' GetEditFlag is needed because source and destination use different enumeration
				' types.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear


			End With
			'Destを返す 
			Return dest
		End Function
		''' <summary>
		''' ソース側から渡された情報をデスト側にコピーします.
		''' </summary>
		''' <param name="source">コピー元の情報</param>
		''' <param name="dest">コピー先の情報</param>
		Public Shared Function ConvertAuthUserSetting(ByVal source As SrcDevice.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DestDevice.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DestDevice.UserAuth.Parameter.CAuthUserSetting
			'Destが未生成の場合は生成する 
			If dest Is Nothing Then
				' dest is ByRef, so an object created here also replaces the caller's Nothing
				' variable.
				dest = New DestDevice.UserAuth.Parameter.CAuthUserSetting()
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


					'一旦値を設定
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb


					With source.FunctionLimit

						' Each of the five strings maps the same way: "All" gives True,
						' "BlackOnly" gives the BulkFunctionConvertBluckOnlyIsTrue option, and any
						' other value, Nothing included, gives False. oAppOption is read only on
						' the BlackOnly branch. Example: EnablePrint2 "BlackOnly" with the option
						' False turns printing off.
						If .EnablePrint2 = "BlackOnly" Then

							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
								dest.FunctionLimit.IsEnablePrint = True
							Else
								dest.FunctionLimit.IsEnablePrint = False
							End If

						ElseIf .EnablePrint2 = "All" Then
							dest.FunctionLimit.IsEnablePrint = True
						Else
							dest.FunctionLimit.IsEnablePrint = False
						End If


						If .EnablePrintSend2 = "BlackOnly" Then
							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
								dest.FunctionLimit.IsEnablePrintSend = True
							Else
								dest.FunctionLimit.IsEnablePrintSend = False
							End If

						ElseIf .EnablePrintSend2 = "All" Then
							dest.FunctionLimit.IsEnablePrintSend = True
						Else
							dest.FunctionLimit.IsEnablePrintSend = False
						End If

						If .EnableCopy2 = "BlackOnly" Then

							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
								dest.FunctionLimit.IsEnableCopy = True
							Else
								dest.FunctionLimit.IsEnableCopy = False
							End If

						ElseIf .EnableCopy2 = "All" Then
							dest.FunctionLimit.IsEnableCopy = True
						Else
							dest.FunctionLimit.IsEnableCopy = False
						End If

						If .EnableScan2 = "BlackOnly" Then

							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
								dest.FunctionLimit.IsEnableScan = True
							Else
								dest.FunctionLimit.IsEnableScan = False
							End If
						ElseIf .EnableScan2 = "All" Then
							dest.FunctionLimit.IsEnableScan = True
						Else
							dest.FunctionLimit.IsEnableScan = False
						End If

						If .EnableFaxSend2 = "BlackOnly" Then
							If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
								dest.FunctionLimit.IsEnableFaxSend = True
							Else
								dest.FunctionLimit.IsEnableFaxSend = False
							End If
						ElseIf .EnableFaxSend2 = "All" Then
							dest.FunctionLimit.IsEnableFaxSend = True
						Else
							dest.FunctionLimit.IsEnableFaxSend = False

						End If

						' These three flags are set True for every user, whatever the strings
						' held. This overrides the values copied from the source earlier in the
						' method.
						dest.ColorSend.IsSend = True
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True

					End With

				End With

				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With
			'Destを返す 
			Return dest
		End Function

		''' <summary>
		''' ソース側から渡された情報をデスト側にコピーします.
		''' </summary>
		''' <param name="source">コピー元の情報</param>
		''' <param name="dest">コピー先の情報</param>
		Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DestDevice.UserAuth.Parameter.CTypeCounter) As DestDevice.UserAuth.Parameter.CTypeCounter
			'Destが未生成の場合は生成する 
			If dest Is Nothing Then
				' Created only for a Nothing dest. The ByRef parameter passes it back to the
				' caller's variable too.
				dest = New DestDevice.UserAuth.Parameter.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			'Destを返す 
			Return dest
		End Function

		''' <summary>
		''' ソース側から渡された情報をデスト側にコピーします.
		''' </summary>
		''' <param name="source">コピー元の情報</param>
		''' <param name="dest">コピー先の情報</param>
		Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DestDevice.UserAuth.Parameter.CSizeCounter) As DestDevice.UserAuth.Parameter.CSizeCounter
			'Destが未生成の場合は生成する 
			If dest Is Nothing Then
				dest = New DestDevice.UserAuth.Parameter.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count

			End With
			'Destを返す 
			Return dest
		End Function
	End Class
End Namespace
