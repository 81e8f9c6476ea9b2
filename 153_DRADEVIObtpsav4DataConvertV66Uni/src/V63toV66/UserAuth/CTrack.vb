' Converts user-authentication track data from the V63 data objects into the V66 ones.
' CreateCollection builds a new V66 collection item by item. MoveCollection writes V63 items into
' existing V66 entries, chosen by their edit state. Both pass each item to ConvertItem, which
' rebuilds the track setting through ConvertTrackSetting and the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The monochrome flag is passed down to
' ConvertTrackSetting, the only place where it changes a value.
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V63toV66.UserAuth

''' <summary>
''' Has only Shared members, so no state is kept between calls.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' コレクションのコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元コレクション</param>
    ''' <param name="IsMonochrome">単色機有無</param>
    ''' <returns></returns>
    Public Shared Function CreateCollection(sourceList As Src.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As Dst.CTrackInfoCollection
        ' Items are never matched to existing ones: ConvertItem gets Nothing as dest, so each
        ' source item becomes a new V66 object in source order. An empty source gives an empty
        ' collection.
        Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
        For Each srcItem As Src.CTrackInfo In sourceList
            ret.Add(ConvertItem(srcItem, Nothing, IsMonochrome))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' 上位バージョンから本クラスバージョンへのコレクション詳細項目の移し変えを行う処理
    ''' </summary>
    ''' <param name="sourceList">移し変え元コレクション</param>
    ''' <param name="destList">移し変え先コレクション</param>
    ''' <param name="intStartIndex">処理を開始するデータのコレクション内インデックス（編集状態チェックより移し変え元の項目と移し変え先の項目数の違いによる移し変え先のインデックスを取得する為に使用）</param>
    ''' <param name="IsMonochrome">単色機</param>
    ''' <returns></returns>
    ''' <remarks>移し変え先項目数−１から処理開始インデックスまで操作対象の「状態」確認し、移し変え元一項目に対して一致する最終操作の項目にコピーする
    ''' 移し変え先の操作項目が一つ前と一致したとき、または最終項まで見つかっても一致がない状態のときその移し変え元の項目は移し変えずに処理を終了する</remarks>
    Public Overloads Shared Function MoveCollection( _
                                ByVal sourceList As Src.CTrackInfoCollection, _
                                ByRef destList As Dst.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer, _
                                ByVal IsMonochrome As Boolean) As Integer
        Dim intIndex As Integer
        Dim intInsertLength As Integer
        ' Holds, in ascending order, the destList indices from intStartIndex onward whose EditFlag
        ' is Deleted or Registered. These are the only entries MoveCollection overwrites.
        Dim intIndexes() As Integer = Nothing
        intInsertLength = 0
        ' Counts the source items copied so far. It is also the next position in intIndexes and
        ' the value returned.
        Dim intSrcIndex As Integer = 0
        With destList
            ' When intStartIndex is past the end, nothing is copied and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For intIndex = intStartIndex To .Count - 1
                    ' Deleted and Registered fall through to the index-recording lines below, and
                    ' every other flag skips the entry.
                    Select Case .Item(intIndex).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one element per match, so it stays Nothing when no entry
                    ' qualifies, which the intInsertLength check below guards against.
                    ReDim Preserve intIndexes(intInsertLength)
                    intIndexes(intInsertLength) = intIndex
                    intInsertLength += 1
                Next

                If intInsertLength > 0 Then
                    'データコピーモード(移し変え元データの項目数が１つ以上の時)
                    For Each src_item As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items with any other flag, such as Deleted, are skipped and take
                        ' no slot. Example: dest flags Registered, Appended, Deleted, Registered
                        ' with intStartIndex 1 give slots 2 and 3. Source flags Modified, Deleted,
                        ' Appended, Registered then copy the first item into slot 2, skip the
                        ' second, copy the third into slot 3 and stop at the fourth, returning 2.
                        Select Case src_item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Once every collected slot is filled, the remaining source items
                                ' are left uncopied.
                                If intSrcIndex >= intInsertLength Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' returned reference is not needed here.
                                ConvertItem(src_item, .Item(intIndexes(intSrcIndex)), IsMonochrome)
                                intSrcIndex += 1
                        End Select
                    Next        'Next src_item
                End If
            End If
        End With
        ' Number of source items copied; it is 0 when there is no eligible slot or no eligible
        ' source item.
        Return intSrcIndex
    End Function

    ''' <summary>
    ''' 上位バージョンから本クラスバージョンへの単項目の移し変えを行う処理
    ''' </summary>
    ''' <param name="source">移し変え元項目オブジェクト</param>
    ''' <param name="dest">移し変え先項目オブジェクト</param>
    ''' <param name="IsMonochrome">単色機</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As Src.CTrackInfo, _
                             ByVal dest As Dst.CTrackInfo, _
                             ByVal IsMonochrome As Boolean) As Dst.CTrackInfo

        ' A missing source gives Nothing, so CreateCollection adds a Nothing entry for it.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New Dst.CTrackInfo

        With dest
            ' TrackSetting is replaced by a new object every time rather than updated inside the
            ' existing one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, the destination keeps its current TrackCounter.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New Dst.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim index As Integer = 0
                    ' Each counter list is rebuilt from empty, so entries already on the
                    ' destination are dropped and the order follows the source. A source list that
                    ' is Nothing would fail on Count.
                    .TotalCounterList = New Dst.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next
                    .CopyCounterList = New Dst.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next
                    .PrintCounterList = New Dst.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next
                    .ScanFaxCounterList = New Dst.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next
                    .TotalSizeCounterList = New Dst.Parameter.CSizeCounterCollection()
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                    Next

                End With
            End If
            ' The V63 edit flag is mapped to the V66 enumeration through
            ' Common.CCommon.GetEditFlag rather than assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies a V63 track setting into dest, creating dest when it is Nothing. source must not be
    ''' Nothing. The nested groups such as TotalPrint and FunctionLimit are written into sub-objects
    ''' that dest already holds, so those must exist as well.
    ''' </summary>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As Src.Parameter.CTrackSetting, ByRef dest As Dst.Parameter.CTrackSetting, IsMonochrome As Boolean) As Dst.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New Dst.Parameter.CTrackSetting

        With dest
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
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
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
                'V50
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                'V51
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'V55
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload


                ' On a colour machine the three settings are copied unchanged. On a monochrome
                ' machine the value "BlackOnly" becomes "All" and any other value passes through.
                ' For example, EnableCopy2 "BlackOnly" with IsMonochrome True is written as "All",
                ' while "None" stays "None".
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"    '2018/3/6 MFC拡張機能変更対応
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"   '2018/3/6 MFC拡張機能変更対応
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"   '2018/3/6 MFC拡張機能変更対応
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' The scan and fax-send settings are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. Because dest is ByRef, a caller that passes a Nothing
    ''' variable gets the new object in that variable as well as in the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As Src.Parameter.CTypeCounter, ByRef dest As Dst.Parameter.CTypeCounter) As Dst.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New Dst.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, copying SizeCode instead of CounterType. A
    ''' Nothing source fails on the first read.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As Src.Parameter.CSizeCounter, ByRef dest As Dst.Parameter.CSizeCounter) As Dst.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New Dst.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class


End Namespace
