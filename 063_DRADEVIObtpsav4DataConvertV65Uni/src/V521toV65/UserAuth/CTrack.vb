' Converts V521 track records, meaning their settings, counters and edit flags, into the V65
' object model. CreateCollection builds a new V65 list by converting each source item.
' MoveCollection instead writes converted items into chosen entries of an existing V65 list.
' ConvertItem does the per-record work, using ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter for nested objects. IsMonochrome is passed down to ConvertTrackSetting, the
' only place it changes a value. All members are Shared and keep no state between calls.
Imports System.Linq

Namespace V521toV65.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Source order is kept one-to-one, and an empty source gives an empty list. A Nothing
        ''' element in sourceList adds Nothing to the result, because ConvertItem returns Nothing
        ''' for it.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV65.Device.UserAuth.CTrackInfoCollection

            Dim source As DataObjectV521.Device.UserAuth.CTrackInfo
            Dim dest As DataObjectV65.Device.UserAuth.CTrackInfo
            For Each source In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V65 object for each
                ' item.
                dest = ConvertItem(source, Nothing, IsMonochrome)
                destList.Add(dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Pairs qualifying source items with qualifying destination items by order and converts
        ''' each pair in place. For example, say destList has 5 items, intStartIndex is 1, and only
        ''' items 1 and 3 are Modified or Registered. Then arrDestItem becomes {1, 3}. The first two
        ''' source items flagged Appended, Modified or Registered fill items 1 and 3, the loop then
        ''' stops, and 2 is returned. destList is ByRef but never reassigned; only its items change.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim Count As Integer = 0
            Dim arrDestItem() As Integer = Nothing
            Dim MatchCount As Integer = 0

            'DB上で既存のデータのうち、EditFlagが（2:)修正、（4:）物理削除のもの
            'を編集対象とする
            With destList
                ' Nothing is edited, and 0 is returned, unless intStartIndex is at most the last
                ' index of destList.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' This empty Case body lets Modified and Registered entries fall
                            ' through to be recorded. Every other flag skips the entry.
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select

                        'EditFlagに該当する場合はその部分を請求データ格納
                        ReDim Preserve arrDestItem(Count)
                        ' The array grows by one slot per match and holds destination indexes in
                        ' ascending order. Count ends equal to its length.
                        arrDestItem(Count) = i
                        Count += 1
                    Next

                    ' With no target entries, sourceList is never scanned and MatchCount stays 0.
                    If Count > 0 Then
                        For Each sourceItem As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                            '新規で作成された、論理削除のデータに関しては、
                            'DB請求情報に追加しない
                            Select Case sourceItem.EditFlag
                                ' Source items with any other flag are skipped without using up a
                                ' target slot.
                                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '編集対象箇所に対して変換済み請求情報格納
                                    If MatchCount >= Count Then Exit For
                                    ' The existing destination object is overwritten field by
                                    ' field and the return value is discarded. MatchCount indexes
                                    ' arrDestItem, so the n-th qualifying source item fills the
                                    ' n-th target.
                                    ConvertItem(sourceItem, .Item(arrDestItem(MatchCount)), IsMonochrome)
                                    MatchCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This equals the smaller of the number of qualifying source items and the number of
            ' targets.
            Return MatchCount
        End Function

        ''' <summary>
        ''' Reuses dest when one is given, otherwise creates one, and returns it either way.
        ''' TrackSetting and TrackCounter are replaced by new objects rather than updated. Counter
        ''' entries already in dest are therefore dropped. When source.TrackCounter is Nothing,
        ''' dest.TrackCounter is left as it was.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV521.Device.UserAuth.CTrackInfo, dest As DataObjectV65.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.CTrackInfo

            Dim i As Integer

            With dest
                ' Nothing is passed as dest, so a new CTrackSetting is built and replaces any
                ' setting dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If Not (source.TrackCounter Is Nothing) Then
                    ' Each of the five counter lists below is created empty. It is then filled in
                    ' source order with converted copies, so the V65 counters share no objects
                    ' with the V521 ones.
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The V521 edit flag enum is mapped to the V65 enum through the shared helper
                ' rather than cast. MoveCollection depends on this flag being set.
                .EditFlag = DataConvertV65.UnityToUnity.V521toV65.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies every setting field from source onto dest. Because dest is ByRef, a new object
        ''' created here is also written back to the caller's variable. The nested groups, such as
        ''' TotalPrint and FunctionLimit, are written into the objects dest already holds rather
        ''' than being replaced.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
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
                    ' On a colour device the three per-function values are copied exactly as
                    ' stored.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device, "BlackOnly" is rewritten to "All", and any other
                        ' value is copied as is. For example, EnableCopy2 = "BlackOnly" becomes
                        ' "All", while "None" stays "None". The same rule is applied to
                        ' EnablePrint2 and EnablePrintSend2.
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
                    ' Scan and fax-send values are copied whether or not IsMonochrome is set.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                With .CopyCustomPattern
                    ' No source value is read for the copy and scan custom patterns. Both are
                    ' always switched off in the converted setting.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count onto dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count onto dest in the same way as ConvertTypeCounter,
        ''' allocating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
