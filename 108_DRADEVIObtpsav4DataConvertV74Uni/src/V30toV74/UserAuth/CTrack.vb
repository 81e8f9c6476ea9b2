' Converts user-authentication track data from the V30 object model into the V74 object model.
' CreateCollection builds a fresh V74 collection, while MoveCollection writes V30 items into
' existing V74 items that it picks by their edit flags; both pass each item to ConvertItem.
' ConvertItem uses ConvertTrackSetting for the settings block, and ConvertTypeCounter and
' ConvertSizeCounter for each counter entry. All members are Shared and keep no state between
' calls. Each converter takes an optional destination: it creates one when that is Nothing and
' otherwise overwrites its fields.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Common

Namespace V30toV74.UserAuth

    Public Class CTrack

#Region "Public Mehtod"
        ''' <summary>
        ''' 変換元のトラック情報に対し、新しいトラック情報のコレクションを生成する
        ''' </summary>
        ''' <param name="sourceList">変換元の トラック情報 IList</param>
        ''' <returns>変換後の トラック情報 新オブジェクトCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObjectV74.Device.UserAuth.CTrackInfoCollection

            ' A new collection is made on each call, so the result never shares its list with an
            ' earlier conversion; an empty source yields an empty collection.
            Dim result As New DataObjectV74.Device.UserAuth.CTrackInfoCollection

            For Each wk As DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem allocate each V74 item; a Nothing entry in
                ' sourceList is added as Nothing, because ConvertItem returns Nothing for it.
                result.Add(ConvertItem(wk, Nothing))
            Next

            Return result

        End Function

        ''' <summary>
        ''' 変換元リストから1項目ずつ複数の変換先のアイテムへ値コピーを行う
        '''  優先トランザクションが反映されないことを前提とし、
        '''   変換先オブジェクトリストで、コピーすべきアイテムの値を、フラグから判断する。
        ''' </summary>
        ''' <param name="sourceList">値コピー元リスト IList</param>
        ''' <param name="destList">値コピー先リスト IList</param>
        ''' <param name="intStartIndex">コピー先リストのコピー開始インデックス</param>
        ''' <returns>コピー先リストでのコピー終了インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Grows by one element per qualifying destination slot and stays Nothing when no slot
            ' qualifies.
            Dim intIndexList As Integer() = Nothing
            Dim intListCount As Integer = 0
            ' Counts both the slots used and the source items converted, and is the value
            ' returned.
            Dim intSearchIndex As Integer = 0

            With destList
                ' Slots are filled only when intStartIndex is a valid index of destList, so
                ' a start beyond the last index copies nothing and returns 0.
                If intStartIndex < destList.Count Then
                    '--- コピー元のフラグが有効なインデックスをListを作成する
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only destination items flagged Modified or Registered become slots;
                        ' items with any other flag are left untouched. Example: start index 1
                        ' with flags [Modified, Registered, other, Modified] gives slots {1, 3}.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve keeps the slots already found while adding room
                                ' for one more.
                                ReDim Preserve intIndexList(intListCount)
                                intIndexList(intListCount) = i
                                intListCount += 1

                        End Select
                    Next

                    ' With no qualifying slot the source list is not read at all.
                    If intListCount > 0 Then
                        ' Source items flagged INSERT, UPDATE or NONE each take the next free slot
                        ' in order; items with other flags use no slot. Qualifying items beyond
                        ' the last slot are not converted.
                        For Each wk As DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                            Select Case wk.EditFlag
                                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '--- コピー先リストの登録Indexを取得
                                    If intSearchIndex >= intListCount Then Exit For
                                    ' Continuing the example, the first qualifying source item
                                    ' overwrites destList item 1 and the second overwrites item 3;
                                    ' a third reaches the Exit For, so 2 is returned.
                                    ' ConvertItem's return value is ignored because it fills this
                                    ' existing item in place.
                                    ConvertItem(wk, destList.Item(intIndexList(intSearchIndex)))
                                    '--- コピー元Indexを更新
                                    intSearchIndex += 1

                            End Select
                        Next

                    End If

                End If

            End With

            ' The result is the number of source items copied: 0 when no slot qualified or the
            ' start index was past the end.
            Return intSearchIndex

        End Function

        ''' <summary>
        ''' 変換元のトラック情報を変換先の新トラック情報へ変換する
        ''' </summary>
        ''' <param name="source">変換元の トラック情報</param>
        ''' <returns>変換後の トラック情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo _
                                           ) As DataObjectV74.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing without touching or creating dest.
            If (source Is Nothing) Then
                Return Nothing

            Else
                If dest Is Nothing Then
                    ' dest is ByVal, so a newly created object reaches the caller only through the
                    ' return value.
                    dest = New DataObjectV74.Device.UserAuth.CTrackInfo
                End If

                With dest

                    ' Always builds a new track setting and replaces the one dest already held,
                    ' rather than updating it in place.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                    ' When the source has no counter, dest keeps whatever TrackCounter it already
                    ' held.
                    If source.TrackCounter IsNot Nothing Then
                        ' Each counter list is rebuilt from scratch in source order, so entries
                        ' from an earlier conversion into the same dest are discarded; the source
                        ' lists are read without a Nothing check.
                        .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            Dim i As Integer = 0

                            '--- 総印刷数
                            .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                ' Each type counter becomes a fresh V74 object, and the copy,
                                ' print, scan-fax and size lists below follow the same pattern.
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                            Next
                            '--- コピー枚数
                            .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                            Next
                            '--- プリント枚数
                            .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                            Next
                            '--- スキャン枚数
                            .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                            Next
                            '--- サイズ別印刷枚数
                            .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                            Next

                        End With
                    End If

                    '--- その他プロパティ
                    .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                    ' Copied as is, unlike EditFlag above, which CCommon.GetEditFlag maps from the
                    ' V30 enum to the V74 enum.
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With

                Return dest

            End If

        End Function

#End Region

#Region "Private Mehtod"

        ''' <summary>
        ''' 変換元のトラック設定を変換先の新トラック設定へ変換する
        ''' </summary>
        ''' <param name="source">変換元のトラック設定</param>
        ''' <returns>変換後のトラック設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting _
                                                   ) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a newly created setting is also written back to the caller's
            ' variable; source must not be Nothing because its members are read without a check.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest

                '--- Track ID
                .TrackID = source.TrackID
                '--- Track Type
                .TrackType = source.TrackType
                '--- Track Name
                .TrackName = source.TrackName
                '--- Track Information
                .TrackInfo = source.TrackInfo
                '--- Track Password
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                '--- 総印刷枚数制限機能
                With .TotalPrint
                    ' Writes into the TotalPrint object that dest already holds instead of
                    ' assigning a new one; the other nested blocks below work the same way.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '--- モノクロ印刷制限設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '--- カラー印刷制限設定
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '--- 機能別カラーON/OFF機能設定
                .ColorSend.IsSend = source.ColorSend.IsSend

                '--- ユーザーボックスの作成制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '--- 各ユーザーの利用可能機能設定・最大複写枚数
                With .FunctionLimit
                    ' Copy, print-send and print permissions come from the two print flags. If
                    ' colour printing is allowed the result is All, whatever the black-and-white
                    ' flag says; black-and-white only gives BlackOnly, and neither gives Off.
                    ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True yields BlackOnly
                    ' for all three.
                    If source.ColorPrint.IsPrint AndAlso _
                    source.BwPrint.IsPrint Then
                        '--- Copy
                        .EnableCopy2 = "All"

                        '--- Print Send
                        .EnablePrintSend2 = "All"

                        '--- Print
                        .EnablePrint2 = "All"


                    ElseIf Not source.ColorPrint.IsPrint AndAlso _
                    source.BwPrint.IsPrint Then
                        '--- Copy
                        .EnableCopy2 = "BlackOnly"

                        '--- Print Send
                        .EnablePrintSend2 = "BlackOnly"

                        '--- Print
                        .EnablePrint2 = "BlackOnly"


                    ElseIf source.ColorPrint.IsPrint AndAlso _
                    Not source.BwPrint.IsPrint Then
                        '--- Copy
                        .EnableCopy2 = "All"

                        '--- Print Send
                        .EnablePrintSend2 = "All"

                        '--- Print
                        .EnablePrint2 = "All"
                    Else
                        '--- Copy
                        .EnableCopy2 = "Off"

                        '--- Print Send
                        .EnablePrintSend2 = "Off"

                        '--- Print
                        .EnablePrint2 = "Off"

                    End If

                    ' Fax send and scan depend only on ColorSend.IsSend and are never set to Off:
                    ' True gives All and False gives BlackOnly.
                    If source.ColorSend.IsSend Then
                        '--- Fax Send
                        .EnableFaxSend2 = "All"

                        '--- Scan
                        .EnableScan2 = "All"

                    Else
                        '--- Fax Send
                        .EnableFaxSend2 = "BlackOnly"

                        '--- Scan
                        .EnableScan2 = "BlackOnly"

                    End If

                End With

                ' Both custom patterns are disabled unconditionally, since nothing in the V30
                ' setting is read for them.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 変換元のタイプ別カウンタを変換先の新タイプ別カウンタへ変換する
        ''' </summary>
        ''' <param name="source">変換元のタイプ別カウンタ</param>
        ''' <param name="dest">変換後のタイプ別カウンタ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            ' As in ConvertTrackSetting, a new instance is written back through the ByRef
            ' parameter; when a caller passes the literal Nothing, only the return value carries
            ' it.
            If dest Is Nothing Then
                '--- タイプ別カウンタの新規インスタンス作成
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Counter type and count are copied unchanged; source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function


        ''' <summary>
        ''' 変換元のサイズ別カウンタを変換先の新サイズ別カウンタへ変換する
        ''' </summary>
        ''' <param name="source">変換元のサイズ別カウンタ</param>
        ''' <param name="dest">変換後のサイズ別カウンタ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                '--- サイズ別カウンタの新規インスタンス作成
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Size code and count are copied unchanged, in the same way as ConvertTypeCounter.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
