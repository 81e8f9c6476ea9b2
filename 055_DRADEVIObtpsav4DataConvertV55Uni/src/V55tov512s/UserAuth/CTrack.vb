' Converts user-authentication track records from the V55 data objects into the V512s data
' objects. CreateCollection builds a new destination collection by sending each source item
' through ConvertItem with no existing target. MoveCollection instead overwrites existing
' destination entries flagged Modified or Deleted, pairing them in order with source items flagged
' Appended, Modified or Deleted. ConvertItem copies the track setting through ConvertTrackSetting,
' rebuilds every counter list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit
' flag with CCommon.GetEditFlag. ConvertTrackSetting derives the print and send permissions from
' string-valued function limits, replacing the flags it copied just before.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov512s.Common
Namespace V55tov512s.UserAuth
Public Class CTrack

#Region "CreateCollection"

    ''' <summary>
    ''' コレクション作成(初期化処理のみ)
    ''' </summary>
    ''' <param name="sourceList">移行元オブジェクト</param>
    ''' <returns>履歴レコード</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DstAuth.CTrackInfoCollection

        ' Destination order follows source order, and an empty source yields an empty collection.
        Dim destList As New DstAuth.CTrackInfoCollection

        For Each sourceItem As SrcAuth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate a fresh target; a Nothing source element
            ' adds Nothing to the list.
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return destList

    End Function

#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' コレクション移送(詳細処理部)
    ''' </summary>
    ''' <param name="sourceList">移行元オブジェクト</param>
    ''' <param name="destList">移行先オブジェクト</param>
    ''' <param name="intStartIndex">開始要素インデックス</param>
    ''' <returns>編集フラグに基づき移動した累計件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DstAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim intIndex As Integer
        Dim intCount As Integer = 0
        ' Holds the destination positions to overwrite. It grows one slot per hit and stays
        ' Nothing when no entry qualifies.
        Dim indexesToMove() As Integer = Nothing
        ' Counts destination entries actually overwritten, and becomes the return value.
        Dim counter As Integer = 0

        With destList
            ' A start index past the last element skips all work, and the function returns 0.
            If intStartIndex <= (.Count - 1) Then
                For intIndex = intStartIndex To .Count - 1

                    ' 編集対象レコードのインデックスのみ格納する
                    Select Case .Item(intIndex).EditFlag
                        ' Modified and Deleted entries are both collected; entries with any other
                        ' flag, such as Appended, are left untouched.
                        Case DstCommon.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve with upper bound intCount gives intCount+1 slots and
                            ' keeps earlier values; for example, after two hits the array holds
                            ' indexes 0 and 1.
                            ReDim Preserve indexesToMove(intCount)
                            indexesToMove(intCount) = intIndex
                            intCount = intCount + 1
                        Case DstCommon.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve indexesToMove(intCount)
                            indexesToMove(intCount) = intIndex
                            intCount = intCount + 1
                        Case Else
                            ' 処理なし
                    End Select

                Next intIndex

                ' インデックス値に基づき編集対象レコード処理
                If intCount > 0 Then
                    ' Matching is positional: the nth qualifying source item overwrites the nth
                    ' collected destination index. For example, start 2 with flags Modified at 2,
                    ' unchanged at 3 and Deleted at 4 gives {2,4}, so the first two edited source
                    ' items land in positions 2 and 4.
                    For Each sourceItem As SrcAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Appended, _
                                 SrcCommon.CEnumDefine.EEditFlag.Modified, _
                                 SrcCommon.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot is filled, so surplus edited
                                ' source items are ignored and no index past the array is read.
                                If counter >= intCount Then Exit For
                                ' ConvertItem writes into the existing destination object in
                                ' place, so its return value is discarded.
                                Call ConvertItem(sourceItem, .Item(indexesToMove(counter)))
                                counter = counter + 1
                            Case Else
                                ' 処理対象外のため何もしない
                        End Select
                    Next
                End If
            End If
        End With
        ' Can be less than intCount when the source has fewer edited items than the destination
        ' has flagged slots.
        Return counter
    End Function

#End Region

#Region "ConvertItem"

    ''' <summary>
    ''' CTrackInfo型 Item移行処理 
    ''' </summary>
    ''' <param name="source">移行元オブジェクト</param>
    ''' <param name="dest">移行先オブジェクト</param>
    ''' <returns>移行先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo,
                                       ByVal dest As DstAuth.CTrackInfo) As DstAuth.CTrackInfo
        ' A Nothing source returns Nothing even when a destination was supplied, and that
        ' destination is left unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        ' A supplied object is updated in place, as MoveCollection does; CreateCollection passes
        ' Nothing, so a new object is built.
        If dest Is Nothing Then
            dest = New DstAuth.CTrackInfo
        End If

        Dim j As Integer

        With dest
            ' Passing Nothing forces a new setting object, so a reused destination gets its
            ' TrackSetting replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter IsNot Nothing Then
                ' The counter block is rebuilt from scratch only when the source has one;
                ' otherwise a reused destination keeps its existing TrackCounter.
                .TrackCounter = New DstParam.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' TotalCounterList
                    j = 0
                    ' Each list is replaced by a new collection, so counters already on a reused
                    ' destination are discarded, not merged. The index loops keep element order.
                    .TotalCounterList = New DstParam.CTypeCounterCollection
                    For j = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(j), Nothing))
                    Next

                    ' CopyCounterList
                    .CopyCounterList = New DstParam.CTypeCounterCollection
                    For j = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(j), Nothing))
                    Next

                    ' PrintCounterList
                    .PrintCounterList = New DstParam.CTypeCounterCollection
                    For j = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(j), Nothing))
                    Next

                    ' ScanFaxCounterList
                    .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                    For j = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(j), Nothing))
                    Next

                    ' TotalSizeCounterList
                    .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                    For j = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(j), Nothing))
                    Next

                End With

            End If

            ' The edit flag goes through GetEditFlag because the source and destination flags are
            ' different enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#End Region

#Region "ConvertTrackSetting"

    ''' <summary>
    ''' CTrackSetting型オブジェクト移行
    ''' </summary>
    ''' <param name="source">移行元オブジェクト</param>
    ''' <param name="dest">移行先オブジェクト</param>
    ''' <returns>移行先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, _
                                               ByRef dest As DstParam.CTrackSetting) As DstParam.CTrackSetting

        ' Because dest is ByRef, an object created here also reaches the caller's variable.
        ' ConvertItem passes a literal Nothing, so it relies only on the return value.
        If dest Is Nothing Then
            dest = New DstParam.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' オブジェクト移行 
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' オブジェクト移行 
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here and for ColorPrint are overwritten below by the
                ' FunctionLimit rules, so the final values come from those strings.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' オブジェクト移行 
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' オブジェクト移行 
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' オブジェクト移行 
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' Checks run in priority order: any "All" beats any "BlackOnly", and anything else
            ' denies both. For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" sets both
            ' IsPrint flags True. Calling Equals on the literal makes the comparison
            ' case-sensitive and lets a Nothing field simply compare False.
            With source.FunctionLimit
                ' カラー印刷に対して下記値のいずれかが設定されている場合は許可(Allow)であるため
                ' plugin.ini設定値 EnablePrint等を 1.0権限設定値変換と同じ値に変換する
                If "All".Equals(.EnableCopy2) OrElse _
                   "All".Equals(.EnablePrintSend2) OrElse _
                   "All".Equals(.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                       "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                       "BlackOnly".Equals(.EnablePrint2) Then

                    ' "BlackOnly" allows monochrome printing but not color.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' カラー送信に対して下記値のいずれかが設定されている場合は許可(Allow)であるため
                ' plugin.ini設定値 EnableFaxSend, EnableScan等を 1.0権限設定値変換と同じ値に変換する
                If "All".Equals(.EnableFaxSend2) OrElse _
                   "All".Equals(.EnableScan2) Then

                    ' Only "All" in fax send or scan enables color sending; "BlackOnly", Nothing
                    ' or any other value disables it. This replaces the IsSend copied earlier.
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With

        Return dest
    End Function

#End Region

#Region "ConvertTypeCounter"

    ''' <summary>
    ''' CTypeCounter型オブジェクト移行
    ''' </summary>
    ''' <param name="source">移行元オブジェクト</param>
    ''' <param name="dest">移行先オブジェクト</param>
    ''' <returns>移行先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
                                              ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter

        ' Same allocate-if-missing pattern as the other converters, so callers may pass an
        ' existing object or Nothing.
        If dest Is Nothing Then
            dest = New DstParam.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            ' Copies the counter type and count directly, with no conversion between versions.
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

#Region "ConvertSizeCounter"

    ''' <summary>
    ''' CSizeCounter型オブジェクト移行
    ''' </summary>
    ''' <param name="source">移行元オブジェクト</param>
    ''' <param name="dest">移行先オブジェクト</param>
    ''' <returns>移行先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
                                              ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter

        If dest Is Nothing Then
            dest = New DstParam.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            ' The size code and count are carried over unchanged.
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
