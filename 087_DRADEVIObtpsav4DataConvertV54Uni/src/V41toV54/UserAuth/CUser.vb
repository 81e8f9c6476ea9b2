Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V41toV54.Common
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V41toV54.UserAuth
Public Class CUser

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   オブジェクトの作成
	''' </summary>
	''' <param name="sourceList">変換前リスト</param>
	''' <returns>変換後リスト</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection,
											ByVal oAppOption As PluginInterface.AppOption.CAppOption) As DataObjectV54.Device.UserAuth.CUserInfoCollection

		Dim objCollection As New DataObjectV54.Device.UserAuth.CUserInfoCollection()
		Dim sv As DataObjectV41.Device.UserAuth.CUserInfo
		For Each sv In sourceList
			' Passing Nothing as the destination makes ConvertItem build a new object for each
			' source item, so the result keeps the source order with one entry per source item. A
			' Nothing item adds Nothing, because ConvertItem returns Nothing for it.
			objCollection.Add(ConvertItem(sv, Nothing, oAppOption))
		Next
		Return objCollection
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   リストの移動
	''' </summary>
	''' <param name="sourceList">変換前リスト</param>
	''' <param name="destList">変換後リスト</param>
	''' <param name="intStartIndex">開始位置</param>
	''' <returns>変換件数</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection,
										  ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection,
										  ByVal intStartIndex As Integer,
										  ByVal oAppOption As PluginInterface.AppOption.CAppOption) As Integer

		Dim i, j As Integer
		' index collects the destination positions to overwrite, j is how many were found, and k
		' counts the conversions done, which is also the next position in index to use.
		Dim index As Integer() = Nothing
		j = 0
		Dim k As Integer = 0
		Dim obj As DataObjectV41.Device.UserAuth.CUserInfo
		With destList
			' The work runs only when the start index is at or below the last index, so a start
			' index beyond the last item converts nothing and returns 0.
			If intStartIndex <= .Count - 1 Then
				' 開始位置から末尾までのインデックス取得
				For i = intStartIndex To .Count - 1
					' Only destination entries flagged Modified or Deleted become targets; their
					' positions are appended to index in ascending order.
					Select Case .Item(i).EditFlag
						Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified,
							 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
							' ReDim Preserve grows the array by one slot while keeping the
							' positions already stored.
							ReDim Preserve index(j)
							index(j) = i
							j += 1
					End Select
				Next
				If j > 0 Then
					' Source entries flagged Registered, Modified or Deleted are paired with
					' targets in order, and the k-th such source overwrites the destination entry
					' at index(k). For example, if destList from the start index holds Modified at
					' 3, another flag at 4, Deleted at 5 and Modified at 6, then index is {3, 5,
					' 6}. With five qualifying sources, only the first three are converted and 3
					' is returned.
					For Each obj In sourceList
						Select Case obj.EditFlag
							Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered,
								 DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified,
								 DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
								' The check comes before the conversion, so sources beyond the
								' last target are ignored instead of reading past the end of
								' index.
								If k >= j Then Exit For
								' The destination entry is updated through its reference, so the
								' returned object is not needed here.
								ConvertItem(obj, .Item(index(k)), oAppOption)
								k += 1
						End Select
					Next
				End If
			End If
		End With
		' k is the number of entries actually converted, never more than j.
		Return k
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   ユーザー設定情報の変換
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CUserInfo,
									   ByVal dest As DataObjectV54.Device.UserAuth.CUserInfo,
									   ByVal oAppOption As PluginInterface.AppOption.CAppOption) As DataObjectV54.Device.UserAuth.CUserInfo

		' A Nothing source yields Nothing and leaves dest untouched. A Nothing dest gets a fresh
		' object; otherwise the given object is updated.
		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then
			dest = New DataObjectV54.Device.UserAuth.CUserInfo()
		End If

		Dim i, j As Integer
		Dim objLicenceGroup As DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
		With dest
			' The settings object is always replaced by a newly built one rather than updated, so
			' anything on dest's old AuthUserSetting is dropped. Every later step that writes into
			' AuthUserSetting must therefore run after this line.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

			If source.UserAuthData IsNot Nothing Then
				With .UserAuthData
					' Authentication data is copied only for the "CardAuth" method; for any other
					' method, dest's UserAuthData is left as it was.
					Select Case source.UserAuthData.DeviceAuthMethod
						Case "CardAuth"
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' The card data comes from the source's user settings and is placed on
							' the settings object created above.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End Select
				End With
			End If

			If source.AuthCounter IsNot Nothing Then
				' A new counter object is created whenever the source has one, so old counters on
				' dest are discarded. Without a source counter, dest's AuthCounter stays as it
				' was.
				.AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType
					' 積算カウンタの作成
					i = 0
					' Each of the five counter lists is rebuilt from scratch, holding one newly
					' created copy per source entry in the same order.
					.TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
					Next
					' コピーカウンタの作成
					.CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
					Next
					' プリントカウンタの作成
					.PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
					Next
					' スキャン／ＦＡＸカウンタの作成
					.ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
					Next
					' サイズ(印刷カウンタ)の作成
					.TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
					For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
					Next
				End With
			End If

			' 参照権限 - 履歴表示権限設定
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				' The reference level settings are copied here rather than in
				' ConvertAuthUserSetting, onto the settings object built at the top of this
				' method.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			' 参照権限 - 上限グループ設定
			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				' Adds 20 reference groups numbered "1" to "20" as strings.
				For j = 1 To 20
					objLicenceGroup = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
					objLicenceGroup.ReferGroupNo = j.ToString()
					' The groups are appended to whatever ReferGroupList the new settings object
					' starts with, and they carry only their number.
					.ReferGroupList.Add(objLicenceGroup)
				Next
			End With
			' The version 4.1 edit flag is mapped to its version 5.4 counterpart by the shared
			' helper.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With	'With(dest)

		Return dest
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   ユーザー認証設定情報の変換
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting,
												  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting,
												  ByVal oAppOption As PluginInterface.AppOption.CAppOption) As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting

		' dest is ByRef, so a settings object created here is also handed back through the
		' argument. ConvertItem passes Nothing and uses the return value.
		If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting()

		With dest
			' 認証設定
			.AuthNo = source.AuthNo
			' ユーザー種別設定
			.UserType = source.UserType
			' アドレス帳
			.Address = source.Address
			' ユーザー名
			.UserName = source.UserName
			' パスワード上書き
			.OverWritePassword = source.OverWritePassword
			' パスワード
			.Password = source.Password
			' トラックデータ設定対象
			.TargetTrackType = source.TargetTrackType
			' トラックID
			.TrackID = source.TrackID
			' 個別トラック情報名称
			.TrackName = source.TrackName
			' アイコンID
			.IconID = source.IconID
			' The sync state follows the track name: a name such as "A" gives "On", while Nothing
			' or an empty string gives "Off".
			If Not String.IsNullOrEmpty(.TrackName) Then
				' 個別トラック情報同期設定：オン
				.SynchronizedTrack = "On"
			Else
				' 個別トラック情報同期設定：オフ
				.SynchronizedTrack = "Off"
			End If

			'機能制限
			With .FunctionLimit
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
				.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
				.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
				.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

				'v55AppOp対応
				'EnablePrint2,EnablePrintSend2,EnableScan2,EnableCopy2,EnableFaxSend2
				If source.FunctionLimit.IsEnablePrint Then
					If oAppOption.BulkFunctionConvertTrueIsColor = True Then
						.EnablePrint2 = "All"
					Else
						.EnablePrint2 = "BlackOnly"
					End If
				Else
					.EnablePrint2 = "Off"
				End If
				If source.FunctionLimit.IsEnablePrintSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor = True Then
						.EnablePrintSend2 = "All"
					Else
						.EnablePrintSend2 = "BlackOnly"
					End If
				Else
					.EnablePrintSend2 = "Off"
				End If
				If source.FunctionLimit.IsEnableScan Then
					If oAppOption.BulkFunctionConvertTrueIsColor = True Then
						.EnableScan2 = "All"
					Else
						.EnableScan2 = "BlackOnly"
					End If
				Else
					.EnableScan2 = "Off"
				End If
				If source.FunctionLimit.IsEnableCopy Then
					If oAppOption.BulkFunctionConvertTrueIsColor = True Then
						.EnableCopy2 = "All"
					Else
						.EnableCopy2 = "BlackOnly"
					End If
				Else
					.EnableCopy2 = "Off"
				End If
				If source.FunctionLimit.IsEnableFaxSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor = True Then
						.EnableFaxSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
					End If
				Else
					.EnableFaxSend2 = "Off"
				End If
			End With

			' 合計プリント上限設定
			With .TotalPrint
				' The limit blocks are copied field by field into sub-objects that must already
				' exist on dest, since each With block dereferences them.
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With
			' モノクロプリント上限設定
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With
			' フルカラープリント上限設定
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With
			' カラー送信上限設定
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With
			' ボックス作成上限設定
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With
		End With

		Return dest

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   種類別カウンタの変換
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter,
											  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

		' A new counter is created when dest is Nothing and, because dest is ByRef, is also
		' written back to the caller's variable. An existing dest is overwritten.
		If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter()
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   用紙サイズ別カウンタの変換
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter,
											  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

		' This follows the same pattern as the type counter, keyed by paper size code instead of
		' counter type.
		If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter()
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest

	End Function

End Class
End Namespace
