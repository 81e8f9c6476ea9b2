'===============================================================================
'
'  Description: データ保持クラス(DataObject)間のコンバート処理クラス
'
'===============================================================================
Namespace V50toV66.UserAuth
    ''' <summary>
    ''' Converts user-authentication track records from the V50 data objects into the V66 data
    ''' objects. CreateCollection builds a new V66 list with one converted item per source item.
    ''' MoveCollection instead writes converted source items in place over existing V66 items that
    ''' carry an Appended or Modified flag. Both paths go through ConvertItem, which delegates to
    ''' ConvertTrackSetting for the settings and to ConvertTypeCounter and ConvertSizeCounter for
    ''' each counter entry. IsMonochrome is passed down the whole chain and only changes how three
    ''' receive-function limits in the track setting are mapped.
    ''' </summary>
    Public Class CTrack

        '-----------------------------------------------------------------------
        ' List内のアイテムをコンバートする（コレクション)
        '-----------------------------------------------------------------------
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            ' A fresh V66 collection is built, so the result holds exactly as many entries as
            ' sourceList, in the same order.
            Dim DestList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            Dim wSourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            For Each wSourceItem In sourceList
                ' Passing Nothing makes ConvertItem allocate a new V66 item for every source item;
                ' a Nothing source item yields Nothing, and that Nothing is added as an entry.
                DestList.Add(CTrack.ConvertItem(wSourceItem, Nothing, IsMonochrome))
            Next wSourceItem

            Return DestList
        End Function

        '-----------------------------------------------------------------------
        ' List内のアイテムをコンバート先のコレクションに設定し、変換数を返す。
        ' intStartIndexは、変換先のコレクションでの設定位置。
        ' 変換後のItemのEditFlagには Added か Edited の２種類しかない
        '-----------------------------------------------------------------------
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal IsMonochrome As Boolean) As Integer
            ' retListIndex collects destList positions eligible to be overwritten; intCount is how
            ' many were found; convCount is how many were actually overwritten and is the return
            ' value.
            Dim i As Integer
            Dim intCount As Integer
            Dim retListIndex() As Integer = Nothing
            intCount = 0    'Moveの数
            Dim convCount As Integer = 0
            Dim wSourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            With destList
                ' When intStartIndex is past the last item, for example on an empty destList,
                ' nothing is scanned or converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Step1:コンバート先のEditFlagが Added か Edited のものが対象。Listに格納
                    For i = intStartIndex To .Count - 1
                        ' Only destination items already flagged Appended or Modified are reused
                        ' as targets; items with any other flag are skipped and left untouched.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one slot per match, so after the scan
                                ' it holds exactly intCount positions in ascending order.
                                ReDim Preserve retListIndex(intCount)
                                retListIndex(intCount) = i
                                intCount = intCount + 1                       ' 移動対象アイテムの数カウントアップ
                            Case Else
                                'none
                        End Select
                    Next i

                    ' データのコンバート。
                    If intCount > 0 Then
                        ' Source items are paired with the collected slots in order: the n-th
                        ' Appended or Modified source item overwrites the destination at the n-th
                        ' collected index.
                        For Each wSourceItem In sourceList
                            Select Case wSourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Extra source items beyond the available slots are dropped.
                                    ' For example, destList has 5 items, intStartIndex is 2, and
                                    ' items 2 and 4 are Appended or Modified, giving slots {2, 4}.
                                    ' If the source has 3 such items, the first two go into
                                    ' positions 2 and 4, the third is ignored, and 2 is returned.
                                    If convCount >= intCount Then Exit For
                                    ' The destination item is passed by reference to an existing
                                    ' object, so ConvertItem updates it inside destList and the
                                    ' returned reference is not needed.
                                    ConvertItem(wSourceItem, .Item(retListIndex(convCount)), IsMonochrome)
                                    convCount = convCount + 1
                                Case Else
                                    'none
                            End Select
                        Next wSourceItem
                    End If
                End If
            End With
            ' convCount can be smaller than intCount when the source has fewer Appended or
            ' Modified items than there are slots; the remaining slots keep their old contents.
            Return convCount
        End Function

        '-----------------------------------------------------------------------
        '　アイテムコンバート
        '-----------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo, _
                                                     ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo

            Dim intCount As Integer

            ' A Nothing source produces Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                ' Allocation happens only when no target is given, which lets MoveCollection reuse
                ' existing list entries and CreateCollection get new ones.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' 項目のコンバートを行う
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' TrackCounterのコンバート
                If Not source.TrackCounter Is Nothing Then
                    ' The counter block is rebuilt only when the source has one; if
                    ' source.TrackCounter is Nothing, a reused dest keeps whatever TrackCounter it
                    ' already had.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' 総カウンタのコンバート
                        intCount = 0
                        ' Each counter list is recreated from scratch, so old entries of a reused
                        ' dest never mix with converted ones. Entry order and count match the
                        ' source list.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            ' Each entry is converted into a new V66 counter because Nothing is
                            ' passed as the target.
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next
                        ' コピーカウンタのコンバート
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next
                        ' プリントカウンタのコンバート
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next
                        ' ScanFaxカウンタのコンバート
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        ' 総データサイズカウンタのコンバート
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters use their own converter because they carry a size code
                            ' instead of a counter type.
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If

                ' The flag is mapped through the shared V50-to-V66 helper, so the converted item
                ' reports the source's edit state rather than the state dest had before.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '-----------------------------------------------------------------------
        'TrackSetting
        '-----------------------------------------------------------------------
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the new object. source is dereferenced without a check and must not be
            ' Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting()
            End If

            ' The nested members such as TotalPrint, BwPrint and FunctionLimit are written
            ' through, not assigned, so they must already be non-null on dest.
            With dest
                ' 項目のコンバートを行う
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' These plain fields are copied one to one with no value mapping.
                .AccountStop = source.AccountStop

                ' Total印刷枚数
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Monochrome印刷枚数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color印刷枚数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Color送信枚数
                With .ColorSend
                    ' Only the send permission is carried over for colour send; no limit values
                    ' are read from the source here.
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス番号制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' 機能制限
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
                    '拡張機能制限
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '受信機能制限(2GCOPY/2GPRINT/2GPRINT-SEND)
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        '他のBlackOnlyはBlackOnlyにコンバートするが、この設定値の場合、委譲(Color化された)先の設定値を
                        '上書きしてしまうので、AllにConvertする
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' With IsMonochrome True, a source value of "BlackOnly" becomes "All";
                            ' any other value is copied as is. For example, EnableCopy2
                            ' "BlackOnly" becomes "All".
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
                    ' Scan and fax-send receive limits are copied unchanged whatever IsMonochrome
                    ' is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' COPY RESTRICTIONS LIMIT
                With .CopyCustomPattern
                    ' Copy restriction patterns are always disabled; nothing from the source is
                    ' read for them.
                    .IsEnable = False
                End With

                ' SCAN RESTRICTIONS LIMIT
                With .ScanCustomPattern
                    ' Scan restriction patterns are likewise always disabled regardless of the
                    ' source.
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        '-----------------------------------------------------------------------
        '　TypeCounterコンバート
        '-----------------------------------------------------------------------
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef, so a caller variable holding Nothing receives the new counter. The
            ' callers in this class pass the literal Nothing, which always yields a fresh object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Both fields are copied directly; source must not be Nothing because it is
                ' dereferenced unchecked.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '-----------------------------------------------------------------------
        '　SizeCounterコンバート
        '-----------------------------------------------------------------------
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            ' This follows the same reuse-or-allocate rule as ConvertTypeCounter, and source must
            ' not be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' The size code and its count are copied unchanged into the V66 counter.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
