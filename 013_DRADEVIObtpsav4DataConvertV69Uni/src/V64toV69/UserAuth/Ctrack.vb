' Converts user-authentication tracking records from the V64 data objects into their V69
' counterparts, either as a new collection or by writing into existing slots of a V69 collection.
' CreateCollection and MoveCollection both pass each record through ConvertItem. ConvertItem
' builds the settings part with ConvertTrackSetting and rebuilds each counter list entry by entry
' with ConvertTypeCounter and ConvertSizeCounter. All methods are Shared and keep no state. The
' IsMonochrome flag is handed down unchanged to ConvertTrackSetting, where on monochrome devices
' it turns black-only function limits into All.
Namespace V64toV69.UserAuth

    Public Class CTrack

#Region "Method"

        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList">input</param>
        ''' <returns>output</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection

            ' The result is always a new collection with one entry per source item, in source
            ' order, and each entry is a newly created V69 object because ConvertItem is given
            ' Nothing as its destination. A Nothing entry in sourceList comes back from
            ' ConvertItem as Nothing and is still added.
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo In sourceList

                ' An empty sourceList gives an empty but non-null collection.
                destList.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))

            Next

            Return destList

        End Function

        ''' <summary>
        ''' コレクション要素のコピー
        ''' </summary>
        ''' <param name="sourceList">input</param>
        ''' <param name="destList">output</param>
        ''' <param name="intStartIndex">input</param>
        ''' <returns>output</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            ' Fills free slots of an existing V69 collection in place, without adding entries, and
            ' returns how many source items were written. Example: destList has 5 items,
            ' intStartIndex is 2, and the items at 2 and 4 are Registered, so destIndex becomes
            ' {2, 4}. If sourceList holds three qualifying items, the first two are converted into
            ' slots 2 and 4, the third is dropped, and 2 is returned.
            Dim i, count As Integer
            ' Holds the destList positions that may be overwritten, in ascending order, and grows
            ' by one element per match.
            Dim destIndex() As Integer = Nothing
            count = 0
            ' Counts the source items already written, and so also points at the next free slot in
            ' destIndex.
            Dim index As Integer = 0

            ' destList is Initialize & UnEdit item
            With destList

                ' Slots are looked for only from intStartIndex onward. When intStartIndex is
                ' past Count - 1, nothing is converted and 0 is returned.
                If intStartIndex <= (.Count - 1) Then

                    For i = intStartIndex To .Count - 1

                        ' Only entries whose V69 EditFlag is Registered are taken as writable
                        ' slots; entries with any other flag are left untouched.
                        Select Case .Item(i).EditFlag

                            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' ReDim Preserve keeps the indices already found while extending
                                ' the array to count + 1 elements.
                                ReDim Preserve destIndex(count)
                                destIndex(count) = i
                                count = count + 1

                        End Select

                    Next

                    ' 一件以上の登録があった場合
                    If count > 0 Then

                        With sourceList

                            ' Source items are matched to slots strictly in iteration order, so
                            ' the n-th qualifying source item lands in the n-th collected slot.
                            For Each item As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo In sourceList

                                ' sourceList is Editing & Delete & Special item
                                Select Case item.EditFlag

                                    ' Items with any other EditFlag are skipped and do not use up
                                    ' a slot.
                                    Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered

                                        ' 空の項目へコンバート
                                        If index >= count Then Exit For
                                        ' The existing destination object is converted in place;
                                        ' ConvertItem fills the object held by the collection, so
                                        ' no reassignment into destList is needed.
                                        CTrack.ConvertItem(item, destList.Item(destIndex(index)), IsMonochrome)

                                        index = index + 1

                                End Select

                            Next

                        End With

                    End If

                End If

            End With

            ' Returns 0 when intStartIndex is beyond the last index or no Registered slot exists;
            ' otherwise it returns the smaller of the free-slot count and the number of qualifying
            ' source items.
            Return index

        End Function

        ''' <summary>
        ''' 個人認証情報の変換
        ''' </summary>
        ''' <param name="source">コンバート元項目</param>
        ''' <param name="dest">コンバート先項目</param>
        ''' <returns>コンバート先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo

            ' Returns Nothing for a Nothing source without touching dest; otherwise it returns
            ' dest, newly created when Nothing was passed.
            Dim i As Integer

            ' nullの場合は何もせず戻る
            If (source Is Nothing) Then Return Nothing

            ' newの場合は生成する
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo

            ' コンバート
            With dest

                ' TrackSetting
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter block, dest.TrackCounter is left as it was, so a
                ' reused dest keeps its earlier counters.
                If Not source.TrackCounter Is Nothing Then

                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID

                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        ' TotalCounterList
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection

                        ' Each counter list is rebuilt from scratch, so counters already on a
                        ' reused dest are replaced rather than merged. The source lists must be
                        ' non-null because their Count is read directly.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1

                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))

                        Next

                        ' CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1

                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))

                        Next

                        ' PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1

                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))

                        Next

                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1

                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))

                        Next

                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection

                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1

                            ' Size counters go through ConvertSizeCounter, which copies a size
                            ' code instead of a counter type.
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))

                        Next

                    End With

                End If

                ' The edit flag is set after the contents so that the returned item carries the
                ' state translated from the V64 flag by CCommon.GetEditFlag.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V64toV69.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 個人認証設定情報の変換
        ''' </summary>
        ''' <param name="source">コンバート元項目</param>
        ''' <param name="dest">コンバート先項目</param>
        ''' <returns>コンバート先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting

            ' newの場合は生成する
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting

            ' コンバートデータセット
            With dest

                ' The source is read without a null check, so callers must pass a non-null
                ' setting. The nested limit groups (TotalPrint, BwPrint and the others) are
                ' assumed to exist on both objects, because their members are assigned through
                ' With blocks.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' Limit values and on/off switches are copied as they are, with no range
                ' conversion between the two versions.
                With .TotalPrint

                    .Limit = source.TotalPrint.Limit

                    .IsLimitOn = source.TotalPrint.IsLimitOn

                End With

                With .BwPrint

                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit

                End With

                ' カラー印刷
                With .ColorPrint

                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit

                End With

                ' カラー送信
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

                    ' These permissions are copied unchanged whatever the value of IsMonochrome.
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' カラー機の場合
                    If (IsMonochrome = False) Then

                        ' On a colour device the three colour-dependent permissions pass through
                        ' unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    Else    'モノクロ機の場合

                        ' コピー(B&Wonly は All にコンバート )
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then

                            ' On a monochrome device a black-only restriction means no
                            ' restriction, so it becomes "All". For example, "BlackOnly" becomes
                            ' "All", while any other value such as "All" is copied as is.
                            .EnableCopy2 = "All"

                        Else

                            .EnableCopy2 = source.FunctionLimit.EnableCopy2

                        End If

                        ' プリント
                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then

                            ' Same rewrite as for copy, applied to printing.
                            .EnablePrint2 = "All"

                        Else

                            .EnablePrint2 = source.FunctionLimit.EnablePrint2

                        End If

                        ' プリントからの送信
                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then

                            ' Same rewrite again, applied to sending from print.
                            .EnablePrintSend2 = "All"

                        Else

                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                        End If

                    End If

                    ' Scan and fax send permissions are copied directly on every device type,
                    ' since they do not depend on IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' タイプカウンター情報の変換
        ''' </summary>
        ''' <param name="source">コンバート元項目</param>
        ''' <param name="dest">コンバート先項目</param>
        ''' <returns>コンバート先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter

            ' newの場合は生成する
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter

            ' コンバートデータセット
            With dest

                ' Copies the counter kind and its value as they are; dest is ByRef, so a caller
                ' passing Nothing in a variable gets that variable set to the new object.
                .CounterType = source.CounterType

                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' サイズカウンター情報の変換
        ''' </summary>
        ''' <param name="source">コンバート元項目</param>
        ''' <param name="dest">コンバート先項目</param>
        ''' <returns>コンバート先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter

            ' newの場合は生成する
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter

            ' コンバートデータセット
            With dest

                ' Copies the paper size code and its count one to one; like ConvertTypeCounter, it
                ' creates dest when Nothing is passed and returns the same object.
                .SizeCode = source.SizeCode

                .Count = source.Count

            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
