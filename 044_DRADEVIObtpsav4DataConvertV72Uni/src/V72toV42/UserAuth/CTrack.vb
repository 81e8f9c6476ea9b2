' Converts user-auth track records, with their settings and usage counters, from the V72 data
' objects to the V42 data objects. CreateCollection builds a new V42 collection by running
' ConvertItem on each V72 item. MoveCollection instead overwrites existing destination items
' flagged Modified or Deleted, pairing them in order with source items that carry an edit flag.
' ConvertItem hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every converter fills the destination it is given,
' creates one when given Nothing, and returns it.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV42.Common
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports CTrackInfo =  DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
Imports CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
Imports CTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
Imports CTrackCounter = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackCounter
Imports CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
Imports CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection


Namespace V72toV42.UserAuth
    ''' <summary>
    ''' Has only shared functions and no fields, so calls share no state and need no instance.
    ''' </summary>
    Public Class CTrack
#Region "Public Shared Method"

        ''' <summary>
        ''' convert DataObjectV72.Device.UserAuth.CTrackInfoCollection  to v42.Device.UserAuth.CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">source collection</param>
        ''' <returns>Convert result (v42.Device.UserAuth.CTrackInfoCollection)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V72.Device.UserAuth.CTrackInfoCollection) As V42.Device.UserAuth.CTrackInfoCollection
            ' One entry is added per source element; a Nothing element gives Nothing from
            ' ConvertItem, and that Nothing is still added.
            Dim destList As New V42.Device.UserAuth.CTrackInfoCollection

            ' If sourceList itself is Nothing, the For Each throws a NullReferenceException.
            For Each source As V72.Device.UserAuth.CTrackInfo In sourceList
                ' Create item
                destList.Add(CTrack.ConvertItem(source, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Move CollectionObject DataObjectV72.Device.UserAuth to v42.Device.UserAuth.CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">Source collection of CTrackInfo</param>
        ''' <param name="destList">Destination collection of CTrackInfo</param>
        ''' <param name="intStartIndex">Start index destination for copy data</param>
        ''' <returns>Number of items have been copied</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V72.Device.UserAuth.CTrackInfoCollection, ByRef destList As V42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Collects the indices, from intStartIndex onward, of destination items whose EditFlag
            ' is Modified or Deleted, in ascending order; these are the only slots this method
            ' will overwrite.
            Dim arrModFlgIdxList() As Integer = Nothing
            Dim intModCnt As Integer = 0    '更新データカウンタ
            Dim intAddCnt As Integer = 0    '追加データカウンタ

            Dim sourceItem As V72.Device.UserAuth.CTrackInfo
            Dim i As Integer

            With destList
                ' When intStartIndex is beyond the last index, nothing is scanned or written
                ' and 0 is returned.
                If intStartIndex < .Count Then
                    ' 一旦変更フラグを確認して検索処理
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted

                                ' The array grows by one slot per hit; for example, flagged items
                                ' at indices 2 and 5 give {2, 5} with intModCnt = 2.
                                ReDim Preserve arrModFlgIdxList(intModCnt)
                                arrModFlgIdxList(intModCnt) = i
                                intModCnt = intModCnt + 1

                        End Select
                    Next

                    ' 既存データの変更があった場合
                    If intModCnt > 0 Then

                        ' The nth source item with a Registered, Modified or Deleted flag
                        ' overwrites the destination slot at arrModFlgIdxList(n). With slots {2,
                        ' 5} and source flags Registered, other, Modified, Deleted, the first item
                        ' goes to index 2, the other-flagged item is skipped, the third goes to
                        ' index 5, and the fourth stops the loop.
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                ' 新規(11)の場合はコピー処理へ
                                Case V72.Device.Common.CEnumDefine.EEditFlag.Registered, V72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     V72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every collected slot is filled, so surplus source
                                    ' items are dropped; nothing is ever appended to destList.
                                    If intAddCnt >= intModCnt Then Exit For
                                    ' Because the destination item is not Nothing, ConvertItem
                                    ' writes into that existing object, and its return value is
                                    ' not needed.
                                    CTrack.ConvertItem(sourceItem, .Item(arrModFlgIdxList(intAddCnt)))
                                    intAddCnt = intAddCnt + 1
                            End Select

                        Next

                    End If

                End If

            End With
            ' Returns the number of overwritten items, which is never more than intModCnt; it is 0
            ' when intStartIndex is past the end or no item is flagged.
            Return intAddCnt
        End Function

        ''' <summary>
        ''' Convert from DataObjectV72.Device.UserAuth.CTrackInfo to DataObjectV42.Device.UserAuth.CTrackInfo
        ''' </summary>
        ''' <param name="source">source CTrackInfo</param>
        ''' <param name="dest">destination CTrackInfo</param>
        ''' <returns>destination CTrackInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V72.Device.UserAuth.CTrackInfo, ByVal dest As V42.Device.UserAuth.CTrackInfo) As V42.Device.UserAuth.CTrackInfo

            '検索するデータ無し
            If source Is Nothing Then
                ' With no source, dest is left untouched and the caller gets Nothing, even if it
                ' passed a destination.
                Return Nothing
            End If

            Dim i As Integer

            'メモリ領域がない場合作成する
            If dest Is Nothing Then
                ' A new item is created only when the caller supplies none; otherwise the given
                ' object is updated in place.
                dest = New V42.Device.UserAuth.CTrackInfo

            End If

            With dest
                ' Settings are always converted into a fresh CTrackSetting that replaces any
                ' existing one on dest, and source.TrackSetting must not be Nothing because
                ' ConvertTrackSetting reads its members directly.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, whatever TrackCounter dest already holds is kept
                ' unchanged.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object is assigned, and each list below is a new collection,
                    ' so existing entries are replaced rather than merged.
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Total counter
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each entry is converted in index order into a new V42 counter; each
                        ' source counter list must not be Nothing.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        ' Copy counter
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        ' Print counter
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        ' FaxScan counter
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' size counter
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' and count.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ' The edit flag is mapped through CCommon.GetEditFlag into the V42 flag rather
                ' than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' convert CTrackSetting from Unity v72 to Unity v42
        ''' </summary>
        ''' <param name="source">sounce CtrackSetting</param>
        ''' <param name="dest">dest CtrackSetting</param>
        ''' <returns>dest CtrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V42.Device.UserAuth.Parameter.CTrackSetting) As V42.Device.UserAuth.Parameter.CTrackSetting
            ' Holds source.FunctionLimit, from which the print and send permissions below are
            ' derived.
            Dim objWorkSource As V72.Device.UserAuth.Parameter.CFunctionLimit

            'メモリ領域がない場合作成する
            If dest Is Nothing Then
                ' Because dest is ByRef, a newly created object is also written back to the
                ' caller's variable; ConvertItem passes a literal Nothing and uses only the return
                ' value.
                dest = New V42.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword

                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                'total page limit
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Bw print limit
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This copied IsPrint value, like the one for ColorPrint, is overwritten below
                    ' by the value derived from FunctionLimit.
                    .IsPrint = source.BwPrint.IsPrint 'ver3.0
                    .Limit = source.BwPrint.Limit
                End With
                'color print limit
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'color fax-scan limit
                With .ColorSend                                 'no longer used but mapping
                    ' Overwritten below by the value derived from the fax and scan limits.
                    .IsSend = source.ColorSend.IsSend
                End With

                'box number limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' source.FunctionLimit must not be Nothing, since its members are read directly.
                objWorkSource = source.FunctionLimit
                ' "All" in any of copy, print-send or print allows both color and black-and-white
                ' printing, and it is checked before "BlackOnly". For example, EnableCopy2 =
                ' "BlackOnly" with EnablePrint2 = "All" takes this branch and sets both flags
                ' True. The comparisons are case-sensitive, and a Nothing value simply fails to
                ' match because the literal calls Equals.
                If "All".Equals(objWorkSource.EnableCopy2) OrElse "All".Equals(objWorkSource.EnablePrintSend2) OrElse "All".Equals(objWorkSource.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(objWorkSource.EnableCopy2) OrElse "BlackOnly".Equals(objWorkSource.EnablePrintSend2) OrElse "BlackOnly".Equals(objWorkSource.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' Any other combination, including all Nothing, disables both.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Color send is allowed only when fax send or scan is "All"; any other value,
                ' including "BlackOnly", gives False.
                If "All".Equals(objWorkSource.EnableFaxSend2) OrElse "All".Equals(objWorkSource.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If

            End With
            'source -> dest
            objWorkSource = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' convert CTypeCounter from Unity v72 to Unity v42
        ''' </summary>
        ''' <param name="source">sounce CTypeCounter</param>
        ''' <param name="dest">dest CTypeCounter</param>
        ''' <returns>dest CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V42.Device.UserAuth.Parameter.CTypeCounter) As V42.Device.UserAuth.Parameter.CTypeCounter

            'メモリ領域がない場合作成する
            If dest Is Nothing Then
                ' The source must not be Nothing; only the counter type and count are carried
                ' over.
                dest = New V42.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' convert CSizeCounter from Unity v72 to Unity v42
        ''' </summary>
        ''' <param name="source">sounce CSizeCounter</param>
        ''' <param name="dest">dest CSizeCounter</param>
        ''' <returns>dest CSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V42.Device.UserAuth.Parameter.CSizeCounter) As V42.Device.UserAuth.Parameter.CSizeCounter

            'メモリ領域がない場合作成する
            If dest Is Nothing Then
                ' The source must not be Nothing; only the size code and count are carried over.
                dest = New V42.Device.UserAuth.Parameter.CSizeCounter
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
