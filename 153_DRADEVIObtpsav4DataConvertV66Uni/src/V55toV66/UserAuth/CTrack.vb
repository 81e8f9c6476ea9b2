' Converts user-authentication track records, made of settings plus optional counters, from the
' V55 data objects into the V66 data objects. CreateCollection builds a new V66 collection item by
' item. MoveCollection writes converted V55 items into existing V66 items that are flagged as
' appended or modified at or after a start index. Both pass each record through ConvertItem, which
' hands the setting block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome is passed down unchanged and affects values only in
' ConvertTrackSetting; all members are Shared and keep no state between calls.
Namespace V55toV66.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' 全てのデータを変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="IsMonochrome">モノクロ機種か?</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection

            ' A new collection is returned on every call, so an empty sourceList yields an empty
            ' collection rather than Nothing.
            Dim destList As New DataObjectV66.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V66 item. A Nothing
                ' source entry comes back as Nothing and is still added, so the result has one
                ' entry per source entry.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 指定インデックス以降のデータを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元配列</param>
        ''' <param name="destList">変換先配列</param>
        ''' <param name="intStartIndex">変換先の配列変換開始位置</param>
        ''' <param name="IsMonochrome">モノクロ機種か?</param>
        ''' <returns>変換に成功した件数</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) As Integer

            Dim intCnt As Integer
            Dim intDestListCount As Integer

            ' intArrayMap holds the destination indices chosen for overwriting, intArrayCount is
            ' its length, and intProcCount counts how many of those slots have been filled.
            ' intArrayMap stays Nothing when no index qualifies.
            Dim intArrayMap() As Integer = Nothing
            Dim intArrayCount As Integer = 0
            Dim intProcCount As Integer = 0

            With destList
                ' A start index past the last destination item skips all work and returns 0.
                ' destList is passed ByRef, but only its existing items are modified and the
                ' reference itself is not reassigned.
                If intStartIndex <= (.Count - 1) Then
                    '変換元に変化のあった要素が何番目かを記録する配列を作成する

                    '-------------------------------------
                    '    要素数
                    ' New_dest(0)　→　ReDim array(0)
                    ' New_dest(1)　→　ReDim array(1)
                    ' New_dest(2)　→　ReDim array(2)
                    ' ・
                    ' ・
                    '-------------------------------------
                    '要素が2つなら、データは2つ(UBound=1)

                    For intCnt = intStartIndex To .Count - 1
                        ' Only Add and Update entries are recorded, in ascending index order.
                        Select Case .Item(intCnt).EditFlag
                            ' This loop reads destination items, so it tests the V66 enum; the
                            ' later loop over source items tests the V55 enum.
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The map grows by one slot per hit through ReDim Preserve, so
                                ' after the loop its upper bound is intArrayCount - 1. Example:
                                ' with five destination items, intStartIndex 2, and flags
                                ' Appended, some other flag and Modified at indices 2, 3 and 4,
                                ' the map becomes {2, 4} and intArrayCount is 2.
                                ReDim Preserve intArrayMap(intArrayCount)
                                intArrayMap(intArrayCount) = intCnt
                                intArrayCount += 1
                        End Select
                    Next

                    '変換元にデータがある場合
                    If intArrayCount > 0 Then

                        '配列作成がうまくいっていれば、
                        '配列「intArrayMap」には
                        '変換元に変化のあった
                        '変換先インデックスの値
                        '（ubound(array)の値)がはいっている。

                        '次に、変化のあったインデックスの分だけ回してみる
                        For Each sourceItem As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items flagged None, Add or Update are paired with the
                            ' recorded destination indices in order: the nth such item fills the
                            ' destination at intArrayMap(n). Once every slot is filled, the
                            ' remaining items are not moved.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' The check runs before the conversion, so a source list with
                                    ' more qualifying items than slots never indexes past
                                    ' intArrayMap's upper bound. Continuing the example, source
                                    ' flags Registered, some other flag, Appended send the first
                                    ' item to dest(2) and the third to dest(4), and the second is
                                    ' skipped without using a slot.
                                    If intProcCount >= intArrayCount Then Exit For
                                    ' The existing destination item is passed as dest, so
                                    ' ConvertItem rewrites that object in place and its return
                                    ' value is not needed. The item's EditFlag is also overwritten
                                    ' from the source flag through GetEditFlag.
                                    ConvertItem(sourceItem, .Item(intArrayMap(intProcCount)), IsMonochrome)

                                    intProcCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is below intArrayCount when there are fewer qualifying source items than
            ' recorded slots; the unfilled destination items keep their previous contents.
            Return intProcCount  '処理した数を返す

        End Function

        ''' <summary>
        ''' 項目単位での変換を行う
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <param name="IsMonochrome">モノクロ機種か?</param>
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing without touching dest, even when a dest was
            ' supplied.
            If source Is Nothing Then Return Nothing

            ' When dest is supplied, its fields are overwritten in place and that same object is
            ' returned; otherwise a new item is built.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CTrackInfo

            Dim intCnt As Integer

            ' TrackSetting is replaced by a newly built object because Nothing is passed as its
            ' dest, so an existing setting object is not reused. source.TrackSetting must not be
            ' Nothing, since ConvertTrackSetting reads it without a check.
            With dest

                '設定
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                'カウンター
                If source.TrackCounter IsNot Nothing Then

                    ' A new counter object and new lists replace any existing ones, so converting
                    ' into a reused dest never mixes old and new counter entries.
                    .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'コレクション変換  DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection --> DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        intCnt = 0

                        'トータルカラーカウンター
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt in source order with one new V66 entry per source
                        ' entry. All five source lists are read through .Count, so each must exist
                        ' whenever TrackCounter does.
                        For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.TotalCounterList(intCnt), _
                                    Nothing))
                        Next

                        'コピーカラーカウンター
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.CopyCounterList(intCnt), _
                                    Nothing))
                        Next

                        'プリントカラーカウンター
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.PrintCounterList(intCnt), _
                                    Nothing))
                        Next

                        'ScanFaxカラーカウンター
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.ScanFaxCounterList(intCnt), _
                                    Nothing))
                        Next

                        '合計サイズカウンター
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use ConvertSizeCounter, which copies size code and count
                        ' instead of counter type and count.
                        For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter( _
                                source.TrackCounter.TotalSizeCounterList(intCnt), _
                                Nothing))
                        Next

                    End With
                End If

                '編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'カウンタクリアフラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' If source.TrackCounter was Nothing, dest.TrackCounter was left as it was. A reused
            ' dest therefore keeps its previous counters, while TrackSetting, EditFlag and
            ' IsExecuteCounterClear are refreshed on every call.
            Return dest

        End Function

#Region "プライベートメソッド"

        ''' <summary>
        ''' 設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean) _
        As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

            ' source must not be Nothing because its fields are read without a check. Because dest
            ' is ByRef, a newly created object is also written back to the caller's variable.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                '印刷回数(トータル) 
                With .TotalPrint
                    ' These nested blocks write into sub-objects already held by dest rather than
                    ' assigning new ones, so dest's TotalPrint, BwPrint, ColorPrint, ColorSend,
                    ' BoxNumberLimit and FunctionLimit must be non-Nothing.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '印刷回数(白黒) 
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '印刷回数(カラー) 
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信(FAX) 
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BOX番号機能 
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

                    ' On a color model the three color-sensitive function limits are copied
                    ' verbatim. On a monochrome model, a value of BlackOnly becomes All and any
                    ' other value passes through.
                    If IsMonochrome = False Then

                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    Else

                        ' Example: EnableCopy2 of BlackOnly with IsMonochrome True gives All, and
                        ' with IsMonochrome False it stays BlackOnly. A value such as All is
                        ' unchanged either way.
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

                    ' Scan and fax-send limits are copied unchanged regardless of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            ' Returns the object now held in dest, whether it was newly created or supplied by the
            ' caller.
            Return dest

        End Function

        ''' <summary>
        ''' タイプカウンター
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
        As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            ' The entry is created only when the caller passes Nothing, as ConvertItem does. With
            ' a supplied dest, both fields are overwritten in place and that object is returned.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function


        ''' <summary>
        ''' サイズカウンター
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
        As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            ' This follows the same pattern as ConvertTypeCounter: a Nothing dest gets a new
            ' object, which the ByRef parameter also hands back to the caller.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
