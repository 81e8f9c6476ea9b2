' Converts V71 user-authentication records into the V60 format. CreateCollection builds a fresh
' V60 list by passing each source entry through ConvertItem. MoveCollection instead reuses
' existing V60 entries, overwriting those marked modified or deleted with qualifying source
' entries. ConvertItem assembles one user: it builds the settings object through
' ConvertAuthUserSetting, copies card data, rebuilds the counters through ConvertTypeCounter and
' ConvertSizeCounter, and fills the reference-licence settings. The CAppOption value is passed
' down to ConvertAuthUserSetting, where it controls how the copy, print and print-send limits are
' translated.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV60.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DatObj60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DatObj60Param = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DatObj69 = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DatObj69Param = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V71toV60.UserAuth
	Public Class CUser

#Region "CUserInfoCollection"
		''' <summary>
		''' 新しいコレクションを作成します
		''' </summary>
		Public Shared Function CreateCollection(sourceList As DatObj69.UserAuth.CUserInfoCollection,
												oAppOption As CAppOption) As DatObj60.UserAuth.CUserInfoCollection
			' Each source entry yields one destination entry, in the same order, and an empty
			' source gives an empty collection. Passing Nothing as dest makes ConvertItem allocate
			' a new object. A Nothing entry in the source is added as Nothing, since ConvertItem
			' returns Nothing for it.
			Dim destList As New DatObj60.UserAuth.CUserInfoCollection
			For Each item As DatObj69.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(item, Nothing, oAppOption))
			Next
			Return destList
		End Function

		''' <summary>
		''' コレクション内のデータの移動を行います
		''' </summary>
		''' <param name="sourceList">変換元リスト</param>
		''' <param name="destList">変換先リスト</param>
		''' <param name="intStartIndex">開始位置</param>
		''' <returns>変換成功後のデータを返す</returns>
		Public Shared Function MoveCollection(sourceList As DatObj69.UserAuth.CUserInfoCollection, ByRef destList As DatObj60.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As CAppOption) As Integer

			' intCount is the number of reusable destination slots found, and also the length of
			' lstEdit.
			Dim intCount As Integer
			Dim min As Integer
			' lstEdit holds the destList indexes that may be overwritten, in ascending order.
			Dim lstEdit() As Integer = Nothing
			Dim intMoveCount As Integer = 0

			' 変換要素取得
			intCount = 0
			With destList
				' Nothing is moved and 0 is returned when intStartIndex is past the last index.
				If intStartIndex < .Count Then
					' 変更・削除要素の位置を取得
					For min = intStartIndex To .Count - 1
						' Only entries from intStartIndex onward whose flag is Modified or Deleted
						' become overwrite slots. Example: with five entries, a start of 2, and
						' qualifying flags at indexes 2 and 4, lstEdit becomes {2, 4} and intCount
						' becomes 2.
						Select Case .Item(min).EditFlag
							Case DatObj60.Common.CEnumDefine.EEditFlag.Modified, _
								 DatObj60.Common.CEnumDefine.EEditFlag.Deleted
								' 変更、削除の場合
								ReDim Preserve lstEdit(intCount)
								lstEdit(intCount) = min
								' 要素数追加
								intCount = intCount + 1
							Case Else
								' 何もしない
						End Select
					Next

					' 変換
					If intCount > 0 Then

						' 要素コピー
						For Each item As DatObj69.UserAuth.CUserInfo In sourceList

							' Source entries flagged Registered, Appended or Modified are taken in
							' list order. Any other entry is skipped without using a slot.
							Select Case item.EditFlag
								Case DatObj69.Common.CEnumDefine.EEditFlag.Registered, _
									 DatObj69.Common.CEnumDefine.EEditFlag.Appended, _
									 DatObj69.Common.CEnumDefine.EEditFlag.Modified
									' 新規、変更、NONの場合
									If intMoveCount >= intCount Then Exit For
									' The destination entry is a reference type, since it is
									' tested against Nothing in ConvertItem. ConvertItem therefore
									' rewrites the object in place, the return value can be
									' ignored, and the entry keeps its position in destList.
									ConvertItem(item, .Item(lstEdit(intMoveCount)), oAppOption)
									' 更新数インクリメント
									intMoveCount += 1
								Case Else
									' 何もしない
							End Select
						Next

					End If
				End If
			End With

			' 変換後データの返答
			Return intMoveCount
		End Function
#End Region

#Region "CUserInfo"
		''' <summary>
		''' メンバークラスのコピー
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <param name="oAppOption">機能制限変換用オプション</param>
		''' <returns>変換先オブジェクト</returns>
		Public Shared Function ConvertItem(source As DatObj69.UserAuth.CUserInfo, dest As DatObj60.UserAuth.CUserInfo, oAppOption As CAppOption) As DatObj60.UserAuth.CUserInfo
			Dim intCounter As Integer
			' A Nothing source produces Nothing, and no target is created or changed.
			If source Is Nothing Then
				Return Nothing
			End If
			' With no target supplied, a new V60 user is created. When one is supplied, as
			' MoveCollection does, that existing object is updated.
			If dest Is Nothing Then
				dest = New DatObj60.UserAuth.CUserInfo
			End If

			With dest
				' AuthUserSetting is always replaced with a fresh object, so settings held by a
				' reused target are not kept. This assignment must come before the card and
				' reference-licence steps below, which write into the new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If Not source.UserAuthData Is Nothing Then
					With .UserAuthData
						' Card data is copied only for the card authentication method. For any
						' other method, the target's existing UserAuthData is left unchanged. The
						' card payload stored in the settings is carried over together with it.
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

				If Not source.AuthCounter Is Nothing Then
					' The counter block is rebuilt from scratch, with each of its five lists
					' recreated and filled entry by entry in source order. Counts in a reused
					' target are therefore replaced, not merged. When the source has no counter
					' block, the target's block is left untouched.
					.AuthCounter = New DatObj60.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						'TotalCounterList
						intCounter = 0
						.TotalCounterList = New DatObj60.UserAuth.Parameter.CTypeCounterCollection
						For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounter), Nothing))
						Next
						'CopyCounterList
						.CopyCounterList = New DatObj60.UserAuth.Parameter.CTypeCounterCollection
						For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounter), Nothing))
						Next
						'PrintCounterList
						.PrintCounterList = New DatObj60.UserAuth.Parameter.CTypeCounterCollection
						For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounter), Nothing))
						Next
						'ScanFaxCounterList
						.ScanFaxCounterList = New DatObj60.UserAuth.Parameter.CTypeCounterCollection
						For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounter), Nothing))
						Next
						'TotalSizeCounterList
						.TotalSizeCounterList = New DatObj60.UserAuth.Parameter.CSizeCounterCollection
						For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounter), Nothing))
						Next

					End With
				End If

				' ユーザー認証 ユーザ別 References/閲覧可能ユーザ 機能追加 V71→V60 2013.11.14 start
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' Both reference-level values come straight from the source settings into the
					' freshly created settings object.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				Dim objUserReferLicenceGroup As DatObj60Param.CUserReferLicenceGroup
				Dim index As Integer
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Adds twenty reference groups numbered "1" through "20" as strings, each
					' otherwise left as constructed. Nothing from the source is read here.
					For index = 1 To 20
						objUserReferLicenceGroup = New DatObj60Param.CUserReferLicenceGroup
						objUserReferLicenceGroup.ReferGroupNo = index.ToString()
						.ReferGroupList.Add(objUserReferLicenceGroup)
					Next
				End With
				' end

				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				' The counter-clear request is copied unchanged after the edit flag has been
				' mapped to the V60 enum.
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function
#End Region

#Region "AuthUserSetting"
		''' <summary>
		''' メンバークラスのコピー
		''' V71.0.0用
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <param name="oAppOption">機能制限変換用オプション</param>
		''' <returns>変換先オブジェクト</returns>
		Public Shared Function ConvertAuthUserSetting(source As DatObj69Param.CAuthUserSetting,
													  ByRef dest As DatObj60Param.CAuthUserSetting,
													  oAppOption As CAppOption) As DatObj60Param.CAuthUserSetting
			' Because dest is ByRef, a caller passing a Nothing variable gets the newly created
			' object back in that variable as well as in the return value.
			If dest Is Nothing Then
				dest = New DatObj60Param.CAuthUserSetting
			End If
			With dest
				' Scalar fields and the nested print, send, function-limit and box-number groups
				' are copied one value at a time. Values are written into the sub-objects the
				' target already holds rather than replacing those sub-objects.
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
				' ユーザー認証 機能制限機能追加 V71.0 V60 2013.11.12 start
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

					' Only these three limits go through
					' CCommon.ConvertFunctionLimitV71toV60forPrint with the application option.
					' The scan and fax-send limits below are copied unchanged.
					.EnableCopy2 = CCommon.ConvertFunctionLimitV71toV60forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
					.EnablePrint2 = CCommon.ConvertFunctionLimitV71toV60forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
					.EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV60forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)

					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
				' end

				With .BoxNumberLimit
					' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are carried over
					' as they are.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With

			Return dest
		End Function


#End Region


#Region "CTypeCounter"
		''' <summary>
		''' メンバークラスのコピー
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換先オブジェクト</returns>
		Public Shared Function ConvertTypeCounter(source As DatObj69Param.CTypeCounter, ByRef dest As DatObj60Param.CTypeCounter) As DatObj60Param.CTypeCounter
			' Copies the counter type and count into a new or supplied counter. The size-counter
			' converter below works the same way, using a size code in place of the type.
			If dest Is Nothing Then
				dest = New DatObj60Param.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function
#End Region

#Region "CSizeCounter"
		''' <summary>
		''' メンバークラスのコピー
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換先オブジェクト</returns>
		Public Shared Function ConvertSizeCounter(source As DatObj69Param.CSizeCounter, ByRef dest As DatObj60Param.CSizeCounter) As DatObj60Param.CSizeCounter
			If dest Is Nothing Then
				dest = New DatObj60Param.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

#End Region

	End Class
End Namespace
