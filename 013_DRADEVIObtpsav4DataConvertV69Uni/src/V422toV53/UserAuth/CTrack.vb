' Converts V422 user-authentication track records into V53 track records: each record's settings,
' counters and edit flag are copied or mapped into the newer object model. CreateCollection builds
' a new V53 list, with one converted item per source item. MoveCollection instead overwrites
' existing destination items that are flagged Modified or Deleted, and returns how many it
' overwrote. ConvertItem does the per-record work, handing settings to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. All members are Shared and keep
' no state; IsMonochrome is passed down unchanged to decide the function-limit strings.
Imports DRADEVIO.bt.psa.v4
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V422toV53.UserAuth

    ''' <summary>
    ''' Stateless converter: every member is Shared, so callers use it without creating an instance.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V422.Device.UserAuth.CTrackInfoCollection, _
                                                   ByVal IsMonochrome As Boolean) As V53.Device.UserAuth.CTrackInfoCollection
            ' Items are added in source order, so the result has the same count and order as
            ' sourceList; an empty source yields an empty collection.
            Dim destList As New V53.Device.UserAuth.CTrackInfoCollection
            For Each item As V422.Device.UserAuth.CTrackInfo In sourceList
                ' Leaving dest out makes ConvertItem create a fresh V53 item for every source
                ' item; a Nothing source item adds Nothing to the list.
                destList.Add(ConvertItem(item, , IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 指定開始インデックスからコレクションを移し変える
        ''' </summary>
        ''' <param name="sourceList">移し変え元</param>
        ''' <param name="destList">移し変え先</param>
        ''' <param name="intStartIndex">移しかえ開始インデックス</param>
        ''' <returns>引き抜いた個数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V422.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V53.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer,
                                              ByVal IsMonochrome As Boolean) As Integer
            ' intNewIndex starts with no array and is grown only when a matching slot is found; it
            ' is read only when intCounter > 0.
            Dim intNewIndex(), index As Integer
            Dim intCounter As Integer = 0
            Dim intMoveCount As Integer = 0
            With destList
                ' Nothing is converted and 0 is returned unless intStartIndex is at most the last
                ' index of destList.
                If intStartIndex <= .Count - 1 Then
                    'Edit, Deleteフラグのインデックスを抽出
                    For index = intStartIndex To .Count - 1
                        ' Example: destination flags [Modified, Appended, Deleted, Registered,
                        ' Modified] with intStartIndex 1 collect intNewIndex = {2, 4}, so
                        ' intCounter = 2; index 0 is skipped because it lies before the start
                        ' index.
                        Select Case .Item(index).EditFlag
                            Case V53.Device.Common.CEnumDefine.EEditFlag.Modified, V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve grows the array by one per match and keeps
                                ' earlier entries, so the slots stay in ascending index order.
                                ReDim Preserve intNewIndex(intCounter)
                                intNewIndex(intCounter) = index
                                intCounter += 1
                        End Select
                    Next
                    'データを引き抜く
                    If intCounter > 0 Then
                        ' The iteration order of sourceList decides which source item lands in
                        ' which collected slot.
                        For Each item As V422.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case V422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V422.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Eligible source items fill the collected slots in order: the
                                    ' nth Add, None or Edit item overwrites the destination item
                                    ' at intNewIndex(n). Such items beyond the last
                                    ' collected slot are not written. Delete items in the source are passed over
                                    ' and use no slot.
                                    If intMoveCount >= intCounter Then Exit For
                                    ' The existing destination object is passed in and changed in
                                    ' place, so the return value can be ignored. Its fields,
                                    ' including EditFlag, are replaced from the source, so the
                                    ' slot no longer carries its Modified or Deleted flag.
                                    ConvertItem(item, .Item(intNewIndex(intMoveCount)), IsMonochrome)
                                    intMoveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is at most intCounter and at most the number of eligible source items;
            ' collected slots left over keep their old contents.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V422.Device.UserAuth.CTrackInfo, _
                                           Optional ByVal dest As V53.Device.UserAuth.CTrackInfo = Nothing, _
                                           Optional ByVal IsMonochrome As Boolean = False) As V53.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If (source Is Nothing) Then Return Nothing
            ' Only CreateCollection-style calls reach this; MoveCollection always passes an
            ' existing item to be overwritten.
            If (dest Is Nothing) Then dest = New V53.Device.UserAuth.CTrackInfo

            With dest

                ' Passing Nothing means a new setting object always replaces any existing one;
                ' source.TrackSetting is read without a check, so it must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest.TrackCounter is not assigned, so a reused
                ' dest keeps its previous counter.
                If (Not source.TrackCounter Is Nothing) Then
                    ' A new counter object replaces the old one rather than merging into it.
                    .TrackCounter = New V53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim index As Integer = 0
                        ' Each counter list is rebuilt from scratch by index, so it matches the
                        ' source list's length and order; the source lists are not checked for
                        ' Nothing.
                        .TotalCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' Size counters carry a size code instead of a counter type, so they use
                        ' ConvertSizeCounter.
                        .TotalSizeCounterList = New V53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' The flag is mapped by the helper rather than assigned directly, because the V422
                ' and V53 edit-flag enumerations are different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V422.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As V53.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByVal IsMonochrome As Boolean) As V53.Device.UserAuth.Parameter.CTrackSetting
            ' ConvertItem always passes Nothing, so a new object is created; because dest is
            ' ByRef, a caller passing a variable also gets the new object in it.
            If (dest Is Nothing) Then dest = New V53.Device.UserAuth.Parameter.CTrackSetting

            With dest
                ' Scalar identity and password fields are copied one to one, with no conversion.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                '枚数制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BOX設定
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '機能設定
                With .FunctionLimit
                    ' In colour mode, ColorPrint.IsPrint alone gives "All". Otherwise
                    ' BwPrint.IsPrint gives "BlackOnly", and when neither print flag is set the
                    ' result is "Off". Example: ColorPrint off and BwPrint on gives BlackOnly for
                    ' copy, scan and print.
                    If (Not IsMonochrome) Then
                        If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Send rights follow ColorSend.IsSend only and are never "Off": "All" when
                        ' colour sending is allowed, "BlackOnly" otherwise.
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' In monochrome mode the print flags are ignored: copy, print and
                        ' print-send are always "All".
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        ' Here scan is tied to the send flag together with fax send, unlike colour
                        ' mode, where scan follows the print flags.
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If
                End With

                'カスタムパターン(コピー)
                With .CopyCustomPattern
                    ' Custom patterns are always disabled and nothing is taken from the source for
                    ' them.
                    .IsEnable = False
                End With

                'カスタムパターン(スキャン)
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V422.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CTypeCounter) As V53.Device.UserAuth.Parameter.CTypeCounter
            ' Callers pass Nothing, so a new counter is created; a supplied dest would be
            ' overwritten in place.
            If (dest Is Nothing) Then dest = New V53.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' Counter type and count are copied straight across; source is not checked for
                ' Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V422.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CSizeCounter) As V53.Device.UserAuth.Parameter.CSizeCounter
            ' Works the same way as ConvertTypeCounter, but copies a size code instead of a
            ' counter type.
            If (dest Is Nothing) Then dest = New V53.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
