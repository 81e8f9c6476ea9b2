' Converts user authentication records from the v3.0 data objects into the v5.5 ones.
' CreateCollection builds a new list with one converted record per source record, while
' MoveCollection writes converted source records into existing entries of a destination list,
' starting at a given index. ConvertItem copies a single record: it hands the settings block to
' ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter, so the
' counter lists are rebuilt instead of shared with the source. The application option only affects
' how the true/false function limits become the string-valued limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V30toV55.UserAuth

	Public Class CUser

#Region "Define"

#End Region

#Region "Create Unity Objects"

#End Region

#Region "Convert"

		''' <summary>コレクション変換</summary>
		''' <remarks>コレクションは新規作成</remarks>
		Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
			' A new list is always built, so an empty source list gives an empty result.
			Dim destList As New CUserInfoCollection
			For Each objSourceItem As v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
				' Passing Nothing as dest makes ConvertItem allocate a fresh record for each item.
				destList.Add(ConvertItem(objSourceItem, Nothing, oAppOption))
			Next
			Return destList
		End Function

		''' <summary>コレクション変換</summary>
		''' <remarks>フラグ以外変更なし</remarks>
		Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			' First collects the destination positions from intStartIndex on whose EditFlag is
			' Modified or Deleted, then fills them in order from matching source items and returns
			' how many were filled. Example: destination flags [Modified, other, Deleted] with
			' start 0 give target positions {0, 2}; three matching source items fill positions 0
			' and 2, the third is ignored, and 2 is returned.
			Dim i As Integer
			' indexes starts as Nothing and grows by one slot per target; cnt is always its
			' length.
			Dim indexes() As Integer = Nothing
			Dim cnt As Integer = 0
			Dim index As Integer = 0

			' If the start index is past the last dest index, nothing is collected and 0 is
			' returned.
			If intStartIndex <= destList.Count - 1 Then
				'処理対象の参照インデックスを作成
				For i = intStartIndex To destList.Count - 1
					' Entries with any other flag are neither targets nor changed.
					Select Case destList.Item(i).EditFlag
						Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
						Case Else
							Continue For
					End Select
					' ReDim Preserve on a Nothing array creates it, and each later call copies the
					' existing slots into the larger array.
					ReDim Preserve indexes(cnt)
					indexes(cnt) = i
					cnt += 1
				Next

				' With no targets the source list is not walked at all and 0 is returned.
				If cnt > 0 Then
					'クラスコレクションに設定
					For Each objSourceItem As v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
						Select Case objSourceItem.EditFlag
							' Only source items with the Registered flag are placed; items with
							' any other flag are skipped without using up a target slot.
							Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
							 v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
							 v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
								' Stop once every collected target position has been written.
								If index >= cnt Then Exit For
								' The existing destination object is passed in, so the list entry
								' is updated in place and the return value is not needed.
								ConvertItem(objSourceItem, destList(indexes(index)), oAppOption)
								index += 1
						End Select
					Next
				End If
			End If
			' index counts the placed items, so the result ranges from 0 to cnt.
			Return index
		End Function

		''' <summary>変換処理（スタティック）</summary>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
										   ByVal dest As CUserInfo, _
										   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
			' A Nothing source returns Nothing even when a dest was supplied; CreateCollection
			' then adds that Nothing to its list.
			If source Is Nothing Then Return Nothing

			'客先要件対応#2526 ADD Start
			Dim intGroupNo As Integer
			Dim tmpUserReferLicenceGroup As CUserReferLicenceGroup
			'客先要件対応#2526 ADD End

			If dest Is Nothing Then dest = New CUserInfo

			With dest
				' The settings are rebuilt from a new object on each call, so any setting already
				' on dest is replaced rather than merged.
				If source.AuthUserSetting IsNot Nothing Then
					'客先要件対応#4529 START
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
					'客先要件対応#4529 END
				End If
				' When the source has no counter, dest keeps whatever counter it already had.
				If source.AuthCounter IsNot Nothing Then
					.AuthCounter = New CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim i As Integer = 0
						'客先要件対応#4736 START
						'予期せぬ変更に伴う影響を遮断する
						.TotalCounterList = New CTypeCounterCollection
						'客先要件対応#4736 END
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							' Each entry becomes a new CTypeCounter, so the two records never
							' share counter objects.
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
						Next
						'客先要件対応#4736 START
						'予期せぬ変更に伴う影響を遮断する
						.CopyCounterList = New CTypeCounterCollection
						'客先要件対応#4736 END
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
						Next
						'客先要件対応#4736 START
						'予期せぬ変更に伴う影響を遮断する
						.PrintCounterList = New CTypeCounterCollection
						'客先要件対応#4736 END
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
						Next
						'客先要件対応#4736 START
						'予期せぬ変更に伴う影響を遮断する
						.ScanFaxCounterList = New CTypeCounterCollection
						'客先要件対応#4736 END
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
						Next
						'客先要件対応#4736 START
						'予期せぬ変更に伴う影響を遮断する
						.TotalSizeCounterList = New CSizeCounterCollection
						'客先要件対応#4736 END
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
						Next
					End With
				End If

				'客先要件対応#2526 ADD Start
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' Both source and dest need AuthUserSetting, ReferLicence and
					' ReferLevelSetting present here.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Appends twenty groups numbered "1" to "20" as strings after any entries
					' already in the list; no group data is read from the source.
					For intGroupNo = 1 To 20
						tmpUserReferLicenceGroup = New CUserReferLicenceGroup
						tmpUserReferLicenceGroup.ReferGroupNo = intGroupNo.ToString
						.ReferGroupList.Add(tmpUserReferLicenceGroup)
					Next
				End With
				'客先要件対応#2526 ADD End

				'編集フラグ
				.EditFlag = v4.DataConvertV55.UnityToUnity.V30toV55.Common.CCommon.GetEditFlag(source.EditFlag)
				'カウンタークリア実行
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>認証ユーザー情報（認証デバイス認証情報設定）</summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
			' dest is ByRef, so a setting created here is also handed back to the caller's
			' variable.
			If dest Is Nothing Then dest = New CAuthUserSetting

			With dest
				.AuthNo = source.AuthNo									'認証連番
				.UserType = source.UserType								'ユーザータイプ
				.Address = source.Address								'ユーザーアドレス
				.UserName = source.UserName								'ユーザー名
				.OverWritePassword = source.OverWritePassword			'パスワード上書き
				.Password = source.Password								'パスワード
				.TargetTrackType = source.TargetTrackType				'追加項目用連携対象項目タイプ
				.TrackID = source.TrackID								'連携項目ID
				.TrackName = source.TrackName							'追加項目名称
				' SynchronizedTrack follows TrackName: "On" when it has text, "Off" when it is
				' Nothing or empty.
				If Not String.IsNullOrEmpty(.TrackName) Then
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If
				' FunctionLimit and the other blocks below are not created here, so dest must
				' already hold them.
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint					'プリント設定
					.IsEnableScan = source.FunctionLimit.IsEnableScan					'スキャン設定
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend			'プリント送信設定
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy					'コピー設定
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend				'FAX送信設定
					.IsEnableBox = source.FunctionLimit.IsEnableBox						'Box設定

					'V5.xの機能についてバルク時はオプションボタンで選択された内容を適用する
					'Boolean→String
					If source.FunctionLimit.IsEnablePrint = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If
					If source.FunctionLimit.IsEnablePrintSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If
					If source.FunctionLimit.IsEnableScan = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If
					If source.FunctionLimit.IsEnableCopy = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If
					If source.FunctionLimit.IsEnableFaxSend = True Then
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If

				End With
				' The limit blocks are copied member by member onto the blocks dest already holds.
				With .TotalPrint
					.Limit = source.TotalPrint.Limit					'各合計のプリント
					.IsLimitOn = source.TotalPrint.IsLimitOn			'OFF選択可否
				End With
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn				'OFF選択可否
					.IsPrint = source.BwPrint.IsPrint					'印刷可否
					.Limit = source.BwPrint.Limit						'各カラーのプリント
				End With
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn			'OFF選択可否
					.IsPrint = source.ColorPrint.IsPrint				'印刷可否
					.Limit = source.ColorPrint.Limit					'各カラーのプリント
				End With
				With .ColorSend
					.IsSend = source.ColorSend.IsSend					'カラー送信可否
				End With
				With .BoxNumberLimit									'Box保存の入力上限
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn		'オフを許容する設定
					.Limit = source.BoxNumberLimit.Limit				'上限設定
					.LimitOn = source.BoxNumberLimit.LimitOn			'階層上限設定
					.LimitValue = source.BoxNumberLimit.LimitValue		'設定上限数
				End With
			End With
			Return dest
		End Function

        ''' <summary>ユーザー毎カウンター情報</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Creates a counter only when dest is Nothing; otherwise both members overwrite the
            ' given object.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType	'カラータイプ
                .Count = source.Count				'カウント
            End With
            Return dest
        End Function

        ''' <summary>サイズ毎カウンター情報</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Same pattern as the type counter, keyed by size code instead of counter type.
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode	'サイズコード
                .Count = source.Count		'カウント
            End With
            Return dest
        End Function

#End Region

	End Class
End Namespace
