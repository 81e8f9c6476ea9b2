' Converts user-authentication track records from the V52 data objects into the V53 ones.
' CreateCollection builds a new V53 collection by passing each source record to ConvertItem.
' MoveCollection instead writes edited source records over existing V53 entries in place.
' ConvertItem rebuilds the track setting through ConvertTrackSetting and the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag. IsMonochrome is passed down
' unchanged and only affects three function-limit values in ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DO52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DO53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports CommonConv = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V52toV53.Common

Namespace V52toV53.UserAuth
''' <summary>
''' トラック情報クラス
''' </summary>
Public Class CTrack
    ''' --------------------------------------------------<summary>
    ''' トラック情報を作成する
    ''' </summary>
    ''' <param name="IsMonochrome">[IN]モノクロ制限 TRUE:モノクロ制限対応モデル FALSE:フルカラー制限対応モデル</param>
    ''' -------------------------------------------------------------- 
    Public Shared Function CreateCollection(ByVal sourceList As DO52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DO53.Device.UserAuth.CTrackInfoCollection
        ' The result always has one entry per source record, in source order.
        Dim destCollection As New DO53.Device.UserAuth.CTrackInfoCollection

        For Each trackInfo As DO52.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V53 record. A Nothing source
            ' record comes back as Nothing and is still added, so the counts stay equal.
            destCollection.Add(ConvertItem(trackInfo, Nothing, IsMonochrome))
        Next

        Return destCollection
    End Function

    ''' --------------------------------------------------<summary>
    ''' Trackをコピーする
    ''' </summary>
    ''' <param name="IsMonochrome">[IN]モノクロ制限 TRUE:モノクロ制限対応モデル FALSE:フルカラー制限対応モデル</param>
    ''' -------------------------------------------------------------- 
    Public Shared Function MoveCollection(ByVal sourceList As DO52.Device.UserAuth.CTrackInfoCollection, _
                                           ByRef destList As DO53.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim intEditCollectPos As Integer        'コレクション位置
        Dim intSrcCollectPos As Integer         'アンコピー元コレクション位置
        ' Holds the destination positions of Appended or Registered entries, in ascending order.
        ' The array stays unallocated when none are found.
        Dim intSrcUncopedPosList() As Integer   'アンコピー元コレクション位置
        Dim intSrcUncopedNum As Integer         'アンコピー元数
        intSrcUncopedNum = 0

        ' Counts the source records already written into the recorded destination slots. It is
        ' also the index of the next free slot and the function's result.
        Dim intCopiedNum As Integer = 0             'コピー数
        With destList
            ' The search only runs when intStartIndex is at most .Count - 1; otherwise nothing is
            ' written and 0 is returned. With 5 entries, a start of 4 searches position 4,
            ' while a start of 5 returns 0.
            If intStartIndex <= .Count - 1 Then
                '追加扱いの項目を検索
                For intSrcCollectPos = intStartIndex To .Count - 1
                    ' Only Appended and Registered destination entries become target slots;
                    ' entries with any other flag are left untouched.
                    Select Case .Item(intSrcCollectPos).EditFlag
                        Case DO53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DO53.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Grows the array by one element per match, keeping earlier positions.
                            ReDim Preserve intSrcUncopedPosList(intSrcUncopedNum)
                            intSrcUncopedPosList(intSrcUncopedNum) = intSrcCollectPos
                            intSrcUncopedNum += 1
                    End Select
                Next

                ' Guards the second loop, since the position array was never allocated when no
                ' slot was found.
                If intSrcUncopedNum > 0 Then
                    'トラック情報変換より新規追加される項目は無し

                    '  編集済み項目をコンバート
                    For Each SrcTrackInfo As DO52.Device.UserAuth.CTrackInfo In sourceList
                        ' Source records are paired with slots by order of appearance. For
                        ' example, with slots at positions 2 and 4 and edited source records A, B
                        ' and C, A goes to 2, B goes to 4, C is skipped and 2 is returned.
                        Select Case SrcTrackInfo.EditFlag
                            Case DO52.Device.Common.CEnumDefine.EEditFlag.Appended, DO52.Device.Common.CEnumDefine.EEditFlag.Modified, DO52.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every recorded slot is filled, which keeps the array
                                ' index in range.
                                If intCopiedNum >= intSrcUncopedNum Then Exit For
                                intEditCollectPos = intSrcUncopedPosList(intCopiedNum)
                                ' The existing destination object is overwritten in place, so the
                                ' caller's collection changes even though the item is not
                                ' reassigned.
                                ConvertItem(SrcTrackInfo, .Item(intEditCollectPos), IsMonochrome)
                                intCopiedNum += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intCopiedNum
    End Function

    ''' <summary>
    ''' Fills dest, or a new record when dest is Nothing, and returns it. A Nothing source returns
    ''' Nothing before dest is touched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DO52.Device.UserAuth.CTrackInfo, ByVal dest As DO53.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DO53.Device.UserAuth.CTrackInfo
        Dim result As DO53.Device.UserAuth.CTrackInfo

        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DO53.Device.UserAuth.CTrackInfo()
        result = dest

        With result
            ' Passing Nothing builds a fresh track setting, replacing any setting the reused dest
            ' already held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, the dest keeps whatever counter it already had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DO53.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim index As Integer = 0
                    ' Each list is recreated empty and filled element by element in source order,
                    ' so entries from a reused dest are discarded rather than merged.
                    .TotalCounterList = New DO53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                                        ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next

                    .CopyCounterList = New DO53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                                        ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next

                    .PrintCounterList = New DO53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                                        ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next

                    .ScanFaxCounterList = New DO53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                                        ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next

                    .TotalSizeCounterList = New DO53.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                                        ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next

                End With
            End If

            ' The V52 edit flag is translated to the V53 enumeration through the shared helper,
            ' not copied directly.
            .EditFlag = CommonConv.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Writes into dest's existing sub-objects, such as TotalPrint and FunctionLimit, and creates
    ''' none of its own. Because dest is ByRef, a new setting created here is also handed back to
    ''' the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DO52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DO53.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DO53.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DO53.Device.UserAuth.Parameter.CTrackSetting()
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
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                ' When IsMonochrome is False, the three values are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' When IsMonochrome is True, "BlackOnly" is rewritten to "All" and any other
                    ' value is copied as is. For example, "BlackOnly" becomes "All", while "All"
                    ' stays "All".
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

                ' Scan and fax-send limits are copied regardless of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating it when it is Nothing. Because dest is
    ''' ByRef, a new object also reaches the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DO52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DO53.Device.UserAuth.Parameter.CTypeCounter) As DO53.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DO53.Device.UserAuth.Parameter.CTypeCounter()
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count the same way as ConvertTypeCounter, creating dest when it is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DO52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DO53.Device.UserAuth.Parameter.CSizeCounter) As DO53.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DO53.Device.UserAuth.Parameter.CSizeCounter()
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
