' Converts version-52 track (account) data objects into their version-74 counterparts.
' CreateCollection builds a fresh target list, while MoveCollection overwrites existing Registered
' entries of a target list in place. Both send each item through ConvertItem, which fills one
' target item using ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. The
' IsMonochrome argument is passed down unchanged and only affects how ConvertTrackSetting copies
' three function-limit strings.
Namespace V52toV74.UserAuth

    ''' <summary>
    ''' TrackDataCollectionクラス 変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

		''' <summary>
		''' CTrackInfoコレクションの変換
		''' </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection

            'リスト生成
            Dim retList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection

			' Items are converted in source order and appended, so the result has the same count
			' and order as sourceList; a Nothing element yields a Nothing entry because
			' ConvertItem returns Nothing for it.
			For Each source As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new target object for each
                ' item.
                retList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next

            Return retList

        End Function

		''' <summary>
		''' CTrackInfoコレクションの変換
		''' </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <param name="destList">変換後オブジェクト</param>
		''' <param name="intStartIndex">変換後オブジェクトのコレクション操作開始インデックス</param>
		''' <returns>変換に成功した要素の数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			' Holds the destList indexes of Registered entries at or after intStartIndex, in
			' ascending order; these are the slots that source items will overwrite.
			Dim indexHash() As Integer = Nothing
			Dim hashCnt As Integer = 0  'ハッシュ作成済カウンタ
			Dim listCnt As Integer = 0  'コレクション書き込みカウンタ

			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex <= destList.Count - 1 Then
				'カスタマイズ情報を検索
				For i As Integer = intStartIndex To destList.Count - 1
					' Only entries whose flag matches the Case are recorded; all other destList
					' entries are never touched.
					Select Case destList.Item(i).EditFlag
						Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
							'カスタマイズ書き込み設定の場合
							ReDim Preserve indexHash(hashCnt)
							indexHash(hashCnt) = i

							hashCnt += 1
					End Select
				Next

				'デフォルト設定を検索
				If hashCnt > 0 Then
					' Registered source items are paired in order with the recorded slots, e.g.
					' destList of 5 with intStartIndex 1 and Registered entries at 2 and 4 gives
					' indexHash {2, 4}; three Registered source items fill slots 2 and 4 and the
					' third is dropped.
					For Each objSourceItem As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
						Select Case objSourceItem.EditFlag
							Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
								' Stops once every recorded slot is filled, which keeps
								' indexHash(listCnt) within bounds.
								If listCnt >= hashCnt Then Exit For
								' The existing destList object is updated in place, so its
								' position in the list and any references to it are kept.
								ConvertItem(objSourceItem, destList.Item(indexHash(listCnt)), IsMonochrome)
								listCnt += 1
						End Select
					Next
				End If
			End If

			' The count of overwritten slots, which is the smaller of the recorded slot count and
			' the number of Registered source items; in the example above it is 2, and with only
			' one Registered source item it is 1, with slot 4 left unchanged.
			Return listCnt
		End Function


		''' <summary>
		''' CTrackInfo生成要求
		''' </summary>
		''' <param name="source">変換元TrackInfoデータオブジェクト</param>
		''' <returns>変換後TrackInfoデータオブジェクト</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo

            'Nullの場合、スキップ
            If source Is Nothing Then Return Nothing

			'リスト生成
			If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.CTrackInfo

			' When dest was supplied, this mutates the caller's object rather than a copy; fields
			' not assigned below keep their previous values.
			With dest
				'Track情報設定
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                'Trackカウンター設定
                If source.TrackCounter IsNot Nothing Then

                    ' A new counter object always replaces any existing one, and its lists are
                    ' rebuilt from the source. When source.TrackCounter is Nothing, this block is
                    ' skipped and dest keeps its earlier TrackCounter.
                    .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter

                        'コピー
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        '汎用作成要素
                        Dim intCnt As Integer = 0

                        'TypeCounterコレクション
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is copied element by element in the same order; an
                        ' empty source list yields an empty, non-Nothing target list.
                        For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCnt), Nothing))
                        Next

                        'CopyCounterコレクション
                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCnt), Nothing))
                        Next

                        'PrintCounterコレクション
                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCnt), Nothing))
                        Next

                        'ScanFaxCounterコレクション
                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCnt), Nothing))
                        Next

                        'TotalSizeCounterコレクション
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCnt), Nothing))
                        Next

                    End With
                End If

                'フラグほか
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				' EditFlag is mapped through the shared helper, while IsExecuteCounterClear is
				' copied directly.
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

            ' Returns the same object that was passed as dest, or the newly created one, so
            ' MoveCollection can ignore the return value.
            Return dest

        End Function

		''' <summary>
		''' TrackSettingの変換
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
			'リスト生成
			If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

			' Scalars are copied one to one. The nested objects (TotalPrint, BwPrint and the rest)
			' are not created here but are filled through the target's existing instances.
			With dest
                'コピー
                .TrackID = source.TrackID
				.TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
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

				' Only the IsSend setting of ColorSend is carried over.
				.ColorSend.IsSend = source.ColorSend.IsSend

				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				With .FunctionLimit
					.IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' When IsMonochrome is False, the three strings are copied as they are.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' When IsMonochrome is True, each value is checked on its own: "BlackOnly"
                        ' becomes "All" and any other value is copied. For example, EnableCopy2
                        ' "BlackOnly" with EnablePrint2 "None" gives "All" and "None".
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
                    ' Scan and fax limits are copied the same way whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

			End With
			' ConvertItem passes a literal Nothing, so the ByRef assignment does not reach it; the
			' new object comes back only through this return value.
			Return dest
		End Function

		''' <summary>
		''' TypeCounterの変換
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
			'リスト生成
			If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

			' Only the counter type and its count are carried over.
			With dest
				'コピー
				.CounterType = source.CounterType
				.Count = source.Count

			End With
			Return dest
		End Function

		''' <summary>
		''' SizeCounterの変換
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
			'リスト生成
			If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

			' Only the paper-size code and its count are carried over.
			With dest
				'コピー
				.SizeCode = source.SizeCode
				.Count = source.Count

			End With
			Return dest
		End Function

	End Class

End Namespace
