' Converts user-authentication track records from the V65 data objects into the V72 data objects.
' CreateCollection builds a new V72 collection item by item, while MoveCollection overwrites
' existing destination items in place. Both go through ConvertItem, which copies one track's
' setting and counters by calling ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter,
' and maps the edit flag through CCommon.GetEditFlag. The IsMonochrome flag is passed down
' unchanged to ConvertTrackSetting, where it rewrites "BlackOnly" function limits to "All".
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V65toV72.Common

Namespace V65toV72.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so callers keep no state between conversions.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Each source item is converted into a freshly created V72 item because ConvertItem gets
        ''' Nothing as its destination. The result keeps the source order. A Nothing entry in the
        ''' source adds Nothing to the result.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection,
            IsMonochrome As Boolean) _
            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection

            'Track
            Dim list As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
            ' Declared outside the loop and reused as the For Each control variable.
            Dim itemSorce As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
            For Each itemSorce In sourceList
                list.Add(ConvertItem(itemSorce, Nothing, IsMonochrome))
            Next

            Return list

        End Function

        ''' <summary>
        ''' Returns how many destination items were overwritten. Example: start index 2 and five
        ''' destination items, where items 2 and 4 are flagged Appended or Modified, so intIndex =
        ''' {2, 4}. With three eligible source items, the first overwrites item 2, the second
        ''' overwrites item 4, and the third hits Exit For, so the result is 2. With only one
        ''' eligible source item, item 4 keeps its old data and the result is 1.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer,
            IsMonochrome As Boolean _
            ) As Integer
            'Track
            Dim intIndex() As Integer = Nothing
            ' Number of destination positions collected into intIndex.
            Dim intAddCnt As Integer = 0
            ' Number of collected positions already filled from the source. This is also the
            ' return value.
            Dim intUpdCnt As Integer = 0

            ' The collection itself is never replaced, even though it is ByRef. Only the items it
            ' holds are changed.
            With destList
                ' Nothing is changed and 0 is returned unless the start index is at or before the last
                ' destination item.
                If intStartIndex < .Count Then
                    ' Only items from the start index onward are candidates. Earlier items are
                    ' never touched.
                    For i As Integer = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Grows the array by one slot for each match, so intIndex lists
                                ' the matching destination positions in ascending order.
                                ReDim Preserve intIndex(intAddCnt)
                                intIndex(intAddCnt) = i
                                intAddCnt = intAddCnt + 1
                        End Select
                    Next

                    ' When no destination item is flagged, the source is not read at all and 0 is
                    ' returned.
                    If intAddCnt > 0 Then
                        Dim itemSorce As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
                        '同期依頼の場合、未追加分を追加
                        For Each itemSorce In sourceList
                            ' Source items with any other edit flag are skipped and use up no
                            ' destination slot.
                            Select Case itemSorce.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Stops once every collected destination slot has been filled,
                                    ' so extra eligible source items are ignored.
                                    If intUpdCnt >= intAddCnt Then Exit For
                                    ' The return value is discarded because ConvertItem fills the
                                    ' passed destination object in place. A Nothing source item
                                    ' leaves its slot unchanged but still counts as filled.
                                    ConvertItem(itemSorce, .Item(intIndex(intUpdCnt)), IsMonochrome)

                                    intUpdCnt = intUpdCnt + 1
                            End Select
                        Next
                    End If

                End If
            End With

            Return intUpdCnt

        End Function

        ''' <summary>
        ''' When dest is given, that object is filled and returned. Otherwise a new one is created.
        ''' TrackSetting is always replaced by a new object, because Nothing is passed to
        ''' ConvertTrackSetting, so settings are never merged. TrackCounter is replaced only when
        ''' the source has one. Otherwise dest keeps the counter it already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo, _
        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo,
        IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo

            ' A Nothing source returns before dest is created or touched.
            If Nothing Is source Then
                Return Nothing
            End If

            'Track
            If Nothing Is dest Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            End If


            With dest
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' This evaluates as (Nothing Is source.TrackCounter) = False, so the block runs
                ' only when the source has a counter.
                If Nothing Is source.TrackCounter = False Then
                    ' A new counter object is always built, so any counter dest already had is
                    ' discarded rather than updated.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intCnt As Integer = 0

                        '####TotalCounterList
                        .TotalCounterList = _
                            New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each V72 list is created fresh before this loop, so the copied entries
                        ' do not mix with old ones. An empty source list leaves an empty
                        ' collection, because the loop runs from 0 to -1.
                        For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCnt), Nothing))
                        Next

                        '####CopyCounterList
                        .CopyCounterList = _
                            New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Same element-by-element conversion as the total counters, keeping source
                        ' order.
                        For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCnt), Nothing))
                        Next

                        '####PrintCounterList
                        .PrintCounterList = _
                            New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Same element-by-element conversion, for print counters.
                        For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCnt), Nothing))
                        Next

                        '####ScanFaxCounterList
                        .ScanFaxCounterList = _
                            New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Same element-by-element conversion, for scan and fax counters.
                        For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next

                        .TotalSizeCounterList = _
                            New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter instead, because their
                        ' entries carry a size code instead of a counter type.
                        For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next


                    End With
                End If

                ' The V65 flag is mapped to the V72 enumeration rather than assigned directly,
                ' since the two versions use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Copies every field from source. Because dest is ByRef, a caller that passes a Nothing
        ''' variable gets the newly created object back in that variable as well as in the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            If Nothing Is dest Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' Writes into the sub-objects dest already holds instead of creating new ones.
                ' This works the same way for each limit group below.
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

                'カラー
                .ColorSend.IsSend = source.ColorSend.IsSend

                'BOX
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '機能制限
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' Example with IsMonochrome True: a source EnableCopy2 of "BlackOnly" becomes
                    ' "All", while any other value such as "All" is copied unchanged. Each of the
                    ' three settings is checked on its own.
                    If Not IsMonochrome Then
                        '白黒以外なら全設定値を設定
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        '白黒ならコピー/プリント/プリント送信のカラー区分をAllに統一(カラー用の値を入れると画面表示が崩れるため)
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

                    ' Scan and fax-send limits are copied as they are, whether or not the device
                    ' is monochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced by a new object, and that
        ''' object is also handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            If Nothing Is dest Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but for a size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            If Nothing Is dest Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
