' Copies user-authentication track records into new or existing objects of the same types, either
' by building a fresh collection or by overwriting chosen entries of an existing one.
' CreateCollection and MoveCollection both hand each record to ConvertItem, which rebuilds the
' track setting through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. MoveCollection pairs source records with destination slots by edit flag, so
' it changes destination objects in place rather than adding to the list. The print and
' colour-send permissions of the result come from the source's function-limit strings; the copied
' IsPrint and IsSend values do not survive.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV421.Common.CCommon
Namespace V52toV421.UserAuth
    ''' <summary>トラック機能設定のデータ変換クラス
    ''' </summary>
    Public Class CTrack

        ''' <summary>トラック情報コレクション作成
        ''' </summary>
        ''' <param name="sourceList">変換元トラック情報コレクション</param>
        ''' <returns>変換後トラック情報コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection
            Dim destList As New CTrackInfoCollection
            For Each sourceItem As CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem create a new CTrackInfo for each entry. A
                ' Nothing entry in sourceList produces a Nothing entry in the result, because
                ' ConvertItem returns Nothing for it.
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>コレクションの移送
        ''' </summary>
        ''' <param name="sourceList">変換元トラック情報コレクション</param>
        ''' <param name="destList">変換後トラック情報コレクション</param>
        ''' <param name="intStartIndex">移送先のコレクションに指定されたインデックスから格納する</param>
        ''' <returns>移送件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                           ByRef destList As CTrackInfoCollection, _
                           ByVal intStartIndex As Integer) As Integer
            Dim intOriginalIndex As Integer
            Dim intCount As Integer
            ' Holds the destination indexes that may be overwritten, in ascending order. It grows
            ' one slot at a time, intModifyIndex is its length, and it stays Nothing when no entry
            ' qualifies.
            Dim aryModifyIndex() As Integer = Nothing
            Dim intModifyIndex As Integer = 0
            ' Counts the slots filled so far; it becomes the return value.
            Dim intSourceIndex As Integer = 0
            With destList
                ' Nothing is moved unless intStartIndex is within the list, so a start at or past
                ' the end of the list returns 0 and leaves destList
                ' untouched.
                If intStartIndex <= (.Count - 1) Then
                    '-- 変更元コレクションの中でModify/Delete(Modify)対象となるIndexを保持する
                    For intOriginalIndex = intStartIndex To (.Count - 1)
                        ' Only Modified or Deleted entries at or after intStartIndex count as
                        ' reusable slots. Entries before intStartIndex are never touched.
                        Select Case .Item(intOriginalIndex).EditFlag
                            Case EEditFlag.Modified, EEditFlag.Deleted
                                ReDim Preserve aryModifyIndex(intModifyIndex)
                                aryModifyIndex(intModifyIndex) = intOriginalIndex
                                intModifyIndex += 1
                            Case Else
                                '--- do nothing
                        End Select
                    Next
                    ' Skipping the source loop when no slot qualifies keeps the code from indexing
                    ' the Nothing array and makes the result 0.
                    If intModifyIndex > 0 Then
                        For Each sourceItem As CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' Example: destination flags from intStartIndex 1 are Modified at
                                ' index 1 and Deleted at index 3, giving slots {1, 3}. Source
                                ' flags are Appended, Modified, Registered, Registered. Source 0
                                ' fills slot 1, source 1 is skipped, source 2 fills slot 3, and
                                ' source 3 exits the loop. The function returns 2.
                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Deleted
                                    ' Once every slot is used, any remaining qualifying source
                                    ' items are dropped. If there are fewer qualifying source
                                    ' items than slots, the unused slots keep their old contents.
                                    If intSourceIndex >= intModifyIndex Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' the list element itself is updated, including its EditFlag.
                                    ' The return value is therefore not needed.
                                    ConvertItem(sourceItem, .Item(aryModifyIndex(intSourceIndex)))
                                    intSourceIndex += 1
                                Case Else
                                    '--- do nothing
                            End Select

                        Next
                    End If
                End If
            End With
            ' The count ranges from 0 up to the number of reusable slots found.
            intCount = intSourceIndex
            Return intCount
        End Function
        ''' <summary>1レコードを変換する
        ''' </summary>
        ''' <param name="source">変換元トラック情報クラス</param>
        ''' <param name="dest">変換後トラック情報クラス</param>
        ''' <returns>変換後トラック情報クラス</returns>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            Dim intCount As Integer
            ' A missing source returns Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If
            With dest
                ' TrackSetting is always replaced with a newly built object, even when dest was
                ' supplied, because Nothing is passed as its destination.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest.TrackCounter is left as it was. A reused dest
                ' therefore keeps its earlier counters.
                If Not source.TrackCounter Is Nothing Then
                    'CTrackCounter
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'CTypeCounterCollection
                        intCount = 0
                        ' Each counter list is rebuilt from empty, so counters are copied one for
                        ' one in source order. Each source list must be non-null because its Count
                        ' is read.
                        .TotalCounterList = New CTypeCounterCollection
                        For intCount = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount), Nothing))
                        Next
                        'CTypeCounterCollection
                        .CopyCounterList = New CTypeCounterCollection
                        For intCount = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount), Nothing))
                        Next
                        'CTypeCounterCollection
                        .PrintCounterList = New CTypeCounterCollection
                        For intCount = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount), Nothing))
                        Next
                        'CTypeCounterCollection
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCount = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next
                        'CSizeCounterCollection
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intCount = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next

                    End With
                End If

                ' The edit flag is passed through GetEditFlag rather than copied as is.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>トラック機能設定クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元トラック機能設定クラス</param>
        ''' <param name="dest">変換後トラック機能設定クラス</param>
        ''' <returns>変換後トラック機能設定クラス</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            ' dest is ByRef, so a caller passing a variable set to Nothing gets the new object
            ' back in that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID                           ' トラック情報ID
                .TrackType = source.TrackType                       ' 種別
                .TrackName = source.TrackName                       ' トラック情報名
                .TrackInfo = source.TrackInfo                       ' トラック情報
                .EnableTrackPassword = source.EnableTrackPassword   ' 利用トラック情報パスワード利用(有効/無効)
                .TrackPassword = source.TrackPassword               ' トラック情報パスワード
                ' These nested blocks write into sub-objects of dest, so those sub-objects must
                ' already exist on dest.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit                 ' Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn         ' LimitOn(ON/OFF)
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This IsPrint value is always overwritten by the function-limit check further
                    ' down.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                With .ColorSend
                    ' Always overwritten later from EnableFaxSend2 and EnableScan2.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the destination carries both forms.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit
                    ' "All" in any of the three fields wins over "BlackOnly" in another. For
                    ' example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" enables both colour
                    ' and black-and-white printing. The matches are exact and case-sensitive.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                        "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        ' "BlackOnly" in any field, with no "All", allows black-and-white printing
                        ' only.
                        dest.BwPrint.IsPrint = True

                    Else
                        ' Any other value, including Nothing, disables both kinds of printing.
                        ' "All".Equals(Nothing) returns False rather than throwing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is enabled only when fax send or scan is exactly "All".
                    ' "BlackOnly" there still disables it.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>タイプカウンタを変換する
        ''' </summary>
        ''' <param name="source">変換元タイプカウンタクラス</param>
        ''' <param name="dest">変換後タイプカウンタクラス</param>
        ''' <returns>変換後タイプカウンタクラス</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' As in ConvertTrackSetting, a new counter is created only when dest is Nothing.
            ' Otherwise the given object is filled in and also returned.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType               ' カウンタタイプ
                .Count = source.Count                           ' カウント
            End With
            Return dest
        End Function
        ''' <summary>サイズカウンタを変換する
        ''' </summary>
        ''' <param name="source">変換元サイズカウンタクラス</param>
        ''' <param name="dest">変換後サイズカウンタクラス</param>
        ''' <returns>変換後サイズカウンタクラス</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Same pattern as ConvertTypeCounter: dest is filled in place or created, and either
            ' way it is returned.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function


    End Class
End Namespace
