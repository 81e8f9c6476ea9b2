' Converts user-authentication records from the V66 data objects into the V74 data objects.
' CreateCollection builds a new destination list by converting every source user. MoveCollection
' instead overwrites existing destination rows that are flagged edited or added, pairing them in
' order with qualifying source users. ConvertItem handles one user: it delegates the settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. All
' methods are Shared and keep no state between calls, and IsMonochrome changes only how three
' function-limit values are copied.
#Region " Imports "
Imports SourceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports SourceParameter = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports SourceCommon = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOptionResolver
#End Region

Namespace V66toV74.UserAuth
	''' <summary>
	''' CUser	
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

#Region " Methods "

		''' <summary>
		''' ユーザーコレクションオブジェクトを生成します
		''' </summary>
		''' <param name="sourceList">コピー元ユーザーコレクション</param>
		''' <param name="oAppOption">カスタマイズ情報</param>
		''' <param name="IsMonochrome">デバイス仕様</param>
		''' <returns>ユーザーコレクションクラスのインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As SourceUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CUserInfoCollection
			Dim destList As New DestUserAuth.CUserInfoCollection

			For Each source As SourceUserAuth.CUserInfo In sourceList
				' Passing Nothing as dest makes ConvertItem create a fresh user for each entry, so
				' the result has one item per source item in the same order; a Nothing source
				' entry is added as Nothing.
				destList.Add(CUser.ConvertItem(source, Nothing, oAppOption, IsMonochrome))
			Next

			Return destList
		End Function

		''' <summary>
		''' CUserInfoCollectionオブジェクトの内容をコピーします
		''' </summary>
		''' <param name="sourceList">コピー元</param>
		''' <param name="destList">コピー先</param>
		''' <param name="intStartIndex">コピー元の開始行インデックス(0から)</param>
		''' <param name="oAppOption">カスタマイズ情報</param>
		''' <param name="IsMonochrome">デバイス仕様</param>
		''' <remarks>destList.Countの値が自動で増えることはありません</remarks>
		Public Shared Function MoveCollection(ByVal sourceList As SourceUserAuth.CUserInfoCollection _
									, ByRef destList As DestUserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
			' The index array grows by one slot for each matching row through ReDim Preserve and
			' stays Nothing when no row matches; the guard on intAddCollectionCount keeps it from
			' being read in that case.
			Dim arySelectedIndex() As Integer = Nothing
			Dim intAddCollectionCount As Integer = 0
			Dim intSelectCount As Integer = 0
			Dim idx As Integer
			Dim flag As DestCommon.CEnumDefine.EEditFlag

			'追加先リストの終了行が開始行より下にある場合
			If intStartIndex <= destList.Count - 1 Then

				'追加対象リストの選択行をかき集める
				For idx = intStartIndex To destList.Count - 1
					' Only rows from intStartIndex onward whose flag is edited or added become
					' targets. For example, with intStartIndex 2 and rows 2 to 5 flagged added,
					' none, edited, added, the collected indices are 2, 4 and 5.
					flag = destList(idx).EditFlag
					If flag = DestCommon.CEnumDefine.EEditFlag.edited OrElse _
							flag = DestCommon.CEnumDefine.EEditFlag.added Then
						'選択されていればidxをリストに入れる
						ReDim Preserve arySelectedIndex(intAddCollectionCount)
						arySelectedIndex(intAddCollectionCount) = idx
						intAddCollectionCount += 1
					End If
				Next

				'追加対象アイテムが存在したら処理開始
				If intAddCollectionCount > 0 Then
					' Source users are considered in list order, and only those flagged Modified,
					' Appended or Registered count. The n-th qualifying source is written into the
					' n-th collected target row.
					For Each source As SourceUserAuth.CUserInfo In sourceList
						Dim sourceFlag As SourceCommon.CEnumDefine.EEditFlag = source.EditFlag
						If sourceFlag = SourceCommon.CEnumDefine.EEditFlag.Modified OrElse _
								sourceFlag = SourceCommon.CEnumDefine.EEditFlag.Appended OrElse _
								sourceFlag = SourceCommon.CEnumDefine.EEditFlag.Registered Then
							' Stops once every target row has been filled, so extra qualifying
							' sources are ignored. If there are fewer qualifying sources than
							' targets, the remaining target rows are left unchanged. With 3
							' targets and 5 qualifying sources, only the first 3 sources are
							' written.
							If intSelectCount >= intAddCollectionCount Then Exit For
							' The existing destination row is passed as dest, so ConvertItem
							' overwrites it in place, and its return value is not needed here.
							CUser.ConvertItem(source, destList(arySelectedIndex(intSelectCount)), oAppOption, IsMonochrome)
							intSelectCount += 1
						End If
					Next
				End If
			End If

			' Returns how many destination rows were overwritten. The result is 0 when
			' intStartIndex is past the end of destList or no row is flagged, and destList itself
			' never gains or loses items.
			Return intSelectCount
		End Function

		''' <summary>
		''' 内容をコピーします
		''' </summary>
		''' <param name="source">コピー元</param>
		''' <param name="dest">コピー先</param>
		''' <param name="oAppOption">カスタマイズ情報</param>
		''' <param name="IsMonochrome">デバイス仕様</param>
		''' <returns>生成されたインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As SourceUserAuth.CUserInfo, ByVal dest As DestUserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CUserInfo
			' A Nothing source returns Nothing and leaves any supplied dest untouched.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DestUserAuth.CUserInfo

			With dest
				' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so
				' whatever AuthUserSetting dest held before is replaced rather than merged.
				.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

				If source.UserAuthData IsNot Nothing Then
					' Writes into the UserAuthData object that dest already holds; no new one is
					' created here.
					With .UserAuthData
						' Authentication data is copied only for the "CardAuth" method. For any
						' other method, dest keeps its current UserAuthData values.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then 'スタイラス認証のユーザー認証データの存在をチェックする場合のみセット
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' The card data is copied onto the settings object built above, so
							' this step must follow the AuthUserSetting assignment or it would be
							' overwritten.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With 'UserAuthData
				End If

				If source.AuthCounter IsNot Nothing Then
					' A new counter object replaces any existing one. When the source has no
					' counter, dest keeps whatever AuthCounter it already had.
					.AuthCounter = New DestParameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim i As Integer = 0

						' Each counter list is rebuilt from scratch and filled item by item in
						' source order; the source lists are read without a Nothing check.
						.TotalCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DestParameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With 'AuthCounter
				End If

				''' 集約リミット設定時、REFERレベル初期値の設定 ''' 
				' ADD 2011/01/28 本体FeliCa機能追加(障害管理票No.392)
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' ReferLicence is not copied in ConvertAuthUserSetting, so the refer level
					' is taken from the source here.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With '.AuthUserSetting.ReferLicence.ReferLevelSetting
				' ADD 2011/01/28 本体FeliCa機能追加(障害管理票No.392)

				''' 個別リミット設定時、REFERグループ設定の初期化 ''' 
				' ADD 2011/01/05 REFERレベルUI対応(障害管理票No.376)
				' MOD 2011/03/03 集約個別対応
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim referGroup As DestParameter.CUserReferLicenceGroup
					Dim referGroupNo As Integer = 1
					' Do...Loop Until tests after the body, so groups numbered "1" through "20"
					' are appended, 20 in all, to the group list of the settings object created
					' earlier in this method.
					Do
						referGroup = New DestParameter.CUserReferLicenceGroup()
						referGroup.ReferGroupNo = referGroupNo.ToString()
						.ReferGroupList.Add(referGroup)
						referGroupNo += 1
					Loop Until referGroupNo > 20
				End With '.AuthUserSetting.ReferLicence.ReferGroupSetting
				' ADD 2011/01/05 REFERレベルUI対応(障害管理票No.376)

				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

		''' <summary>
		''' コピーを行います
		''' </summary>
		''' <param name="source">コピー元</param>
		''' <param name="dest">コピー先</param>
		''' <param name="oAppOption">カスタマイズ情報</param>
		''' <param name="IsMonochrome">デバイス仕様</param>
		''' <returns>生成されたインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As SourceParameter.CAuthUserSetting _
											, ByRef dest As DestParameter.CAuthUserSetting _
											, ByVal oAppOption As CAppOption _
											, ByVal IsMonochrome As Boolean _
										) As DestParameter.CAuthUserSetting

			' dest is ByRef, so a caller passing a variable receives the new object. ConvertItem
			' passes the literal Nothing and relies only on the return value.
			If dest Is Nothing Then dest = New DestParameter.CAuthUserSetting

			With dest
				' Plain field-by-field copy. The source and each of its nested objects
				' (TotalPrint, BwPrint, FunctionLimit and so on) are dereferenced without Nothing
				' checks.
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

					'モノクロ機の場合、機能制限を「モノクロのみ」のものは「すべて」にしておく
					If (Not IsMonochrome) Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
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

					' The scan and fax-send values are copied unchanged whatever IsMonochrome is.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
					' they stand.
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' プロパティをコピーします
		''' </summary>
		''' <param name="source">コピー元</param>
		''' <param name="dest">コピー先</param>
		''' <returns>生成されたインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As SourceParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
			' Reuses a supplied destination counter or creates one; because dest is ByRef, a
			' caller's Nothing variable receives the new instance. Type and count are copied
			' directly.
			If dest Is Nothing Then dest = New DestParameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' プロパティをコピーします
		''' </summary>
		''' <param name="source">コピー元</param>
		''' <param name="dest">コピー先</param>
		''' <returns>生成されたインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As SourceParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
			' Works like ConvertTypeCounter, but copies the size code and count into a size
			' counter.
			If dest Is Nothing Then dest = New DestParameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

#End Region

	End Class
End Namespace
