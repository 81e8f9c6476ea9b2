' Converts user-authentication track records from the V54 data objects into their V66
' counterparts: per-track settings, counters, edit flag and counter-clear flag. CreateCollection
' builds a fresh V66 collection by running ConvertItem on every source item. MoveCollection
' instead overwrites existing V66 items whose edit flag marks them as changed. ConvertItem fills
' one item by calling ConvertTrackSetting, plus ConvertTypeCounter and ConvertSizeCounter for each
' counter element. The monochrome flag is carried through to ConvertTrackSetting, the only place
' it changes what is written.
Option Explicit On
Option Strict On

Namespace V54toV66.UserAuth
Public Class CTrack

#Region "Public Method"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   コレクションを作成する関数</summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="IsMonochrome">モノクロモデルの場合True</param>
    ''' <returns>整合用コレクション</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) _
         As DataObjectV66.Device.UserAuth.CTrackInfoCollection

        ' A new, empty V66 collection is returned even when the source holds no items.
        Dim destList As New DataObjectV66.Device.UserAuth.CTrackInfoCollection

        For Each item As DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem allocate a new V66 item. If a
            ' source element is Nothing, ConvertItem returns Nothing and that value is added as
            ' is.
            destList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next

        Return destList

    End Function

    '-----------------------------------------------------------------------------
    ' <summary>
    '   コレクション全体を変換する関数</summary>
    ' <param name="sourceList">変換元のリスト</param>
    ' <param name="destList">変換先のリスト</param>
    ' <param name="intStartIndex">変換先のコレクションの変換開始位置（要素数）</param>
    ' <param name="IsMonochrome">モノクロモデルの場合True</param>
    ' <returns>処理件数</returns>
    ' <remarks></remarks>
    ' <history>
    ' </history>
    '-----------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) _
                                          As Integer
        ' Returns how many destination items were overwritten. That number is at most the count of
        ' changed destination items found at or after intStartIndex.
        Dim i As Integer
        ' Holds destination positions, grown one slot at a time with ReDim Preserve. It stays
        ' Nothing when no matching item is found, and intCount guards every read of it.
        Dim intIndexes() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intResult As Integer = 0
        Dim srcInfo As DataObjectV54.Device.UserAuth.CTrackInfo
        With destList
            ' When intStartIndex is past the last element, nothing is scanned or converted and 0
            ' is returned. For example, a destination of 3 items with a start of 3 returns 0.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' Only items flagged Modified or Appended are recorded. Others are left
                    ' untouched and receive no source data.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            'フラグが一致した場合はidnexを記録
                            ReDim Preserve intIndexes(intCount)
                            ' Example: with 5 destination items and a start of 2, if items 2 and 4
                            ' are Modified, intIndexes becomes {2, 4} and intCount becomes 2.
                            intIndexes(intCount) = i
                            intCount += 1
                        Case Else
                    End Select
                Next
                'IDが一致する要素が示唆する場合

                If intCount > 0 Then
                    ' Source items whose flag matches the cases below are paired, in collection
                    ' order, with the recorded destination positions. The first match goes to
                    ' intIndexes(0), the next to intIndexes(1), and so on.
                    For Each srcInfo In sourceList
                        Select Case srcInfo.EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Stops once every recorded destination slot has been filled, so
                                ' any further matching source items are not used.
                                If intResult >= intCount Then Exit For
                                ' The return value is discarded because ConvertItem writes into
                                ' the existing destination object through its reference. The
                                ' collection entry is therefore updated in place.
                                ConvertItem(srcInfo, .Item(intIndexes(intResult)), IsMonochrome)
                                intResult += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' Continuing the example, if three source items match, only two are written, into
        ' positions 2 and 4, and 2 is returned.
        Return intResult

    End Function

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   アイテム単体の変換処理を行う</summary>
    ''' <param name="source">変換元情報</param>
    ''' <param name="dest">変換先情報</param>
    ''' <returns>整合用情報構造体</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) _
        As DataObjectV66.Device.UserAuth.CTrackInfo

        Dim index As Integer

        ' A missing source yields Nothing and leaves any given destination unchanged.
        If source Is Nothing Then
            Return Nothing
        End If
        ' With no destination, a new V66 item is created and filled. Otherwise the caller's object
        ' is overwritten in place and returned.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed as the destination, so the track setting is always replaced by a
            ' newly built object rather than filled into the existing one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter block, the destination's current TrackCounter is kept
            ' as it is. When the source has one, a new counter block replaces the old one.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    index = 0
                    ' Each counter list is rebuilt from scratch. Existing destination counters are
                    ' discarded, not merged, and element order follows the source list.
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                    Next
                End With
            End If
            ' The V54 edit flag is translated to the V66 enumeration by the shared helper. Copying
            ' it unchanged would not do, because the two versions use different enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   トラック設定を変換する処理を行う</summary>
    ''' <param name="source">変換元情報</param>
    ''' <param name="dest">変換先情報</param>
    ''' <param name="IsMonochrome">モノクロモデルの場合True</param>
    ''' <returns>旧ＯＳ用情報構造体</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) _
                                        As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

        ' ByRef lets a caller holding a Nothing variable receive the newly created setting object
        ' through that variable as well as through the return value.
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' The nested settings are written into whatever sub-objects the destination already
            ' exposes. Each field is copied one to one from the matching source sub-object.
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
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ' On color models the three color-dependent function limits are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On monochrome models "BlackOnly" is widened to "All" and any other value is
                    ' copied as is. For example, a copy limit of "BlackOnly" becomes "All", while
                    ' "None" stays "None".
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
                ' Scan and fax-send limits are copied unchanged whatever the monochrome flag is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   カウンタの要素を変換する関数</summary>
    ''' <param name="source">変換元情報</param>
    ''' <param name="dest">変換先情報</param>
    ''' <returns>整合用情報構造体</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

        ' Creates the counter only when none is supplied. Through ByRef, a supplied Nothing
        ' variable is set to the new object.
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

        With dest
            ' The counter type and count are copied directly, with no range checks or mapping.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   サイズカウンタの要素を変換する関数</summary>
    ''' <param name="source">変換元情報</param>
    ''' <param name="dest">変換先情報</param>
    ''' <returns>整合用情報構造体</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

        ' Same pattern as ConvertTypeCounter: a supplied counter is filled in place, and Nothing
        ' makes a new one.
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

        With dest
            ' The paper size code is copied unmapped, so V54 and V66 must share the same size-code
            ' values.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        ' Returns the same object as dest, whether it was supplied or newly created.
        Return dest

    End Function

#End Region

End Class
End Namespace
