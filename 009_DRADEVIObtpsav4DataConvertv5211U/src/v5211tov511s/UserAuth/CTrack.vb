' Converts user-auth track records from the V5211 data objects into their V511s counterparts.
' CreateCollection builds a new output collection, while MoveCollection writes converted source
' items into existing destination entries in place. Both pass each item through ConvertItem, which
' uses ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts. Edit
' flags are mapped through CCommon.GetEditFlag. The print and colour-send permissions are worked
' out from string-valued function limits rather than copied.
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Common

Namespace v5211tov511s.UserAuth

Public Class CTrack

    Shared Function CreateCollection(ByVal sourceList As V5211.Device.UserAuth.CTrackInfoCollection) As V511s.Device.UserAuth.CTrackInfoCollection

        ' 出力コレクション生成
        Dim collection As New V511s.Device.UserAuth.CTrackInfoCollection

        ' リストの全ての要素の変換
        For Each sourceItem As V5211.Device.UserAuth.CTrackInfo In sourceList
            ' 要素の変換、出力コレクションへの追加
            collection.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return collection

    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. destList is never reassigned despite
    ''' ByRef; only its existing items are changed. Destination entries flagged anything other than
    ''' Registered or Modified are never written.
    ''' </summary>
    Shared Function MoveCollection(ByVal sourceList As V5211.Device.UserAuth.CTrackInfoCollection, ByRef destList As V511s.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer

        Dim TargetArray() As Integer = Nothing

        Dim TargetArrayCount As Integer = 0
        Dim TargetCounter As Integer = 0

        Dim item As V5211.Device.UserAuth.CTrackInfo

        With destList

            ' Nothing is converted and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= (.Count - 1) Then

                '
                ' 変換対象配列の導出
                '
                For i = intStartIndex To (.Count - 1)
                    Select Case .Item(i).EditFlag
                        Case V511s.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Do nothing

                        Case V511s.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Do nothing

                        Case Else
                            Continue For

                    End Select

                    ' Grows the index array by one slot for each match and keeps the indices
                    ' already collected. TargetArrayCount holds its length.
                    ReDim Preserve TargetArray(TargetArrayCount)

                    TargetArray(TargetArrayCount) = i
                    TargetArrayCount += 1

                Next

                '
                ' 変換対象データを元に変換
                '
                If (TargetArrayCount > 0) Then

                    For Each item In sourceList

                        ' Matching source items fill the collected targets in order. For example,
                        ' targets 2, 4 and 5 take the first three such items, and 3 is returned.
                        ' Once the targets are used up, the remaining matching items are skipped.
                        Select Case item.EditFlag

                            ' Deleted source items count as matches here, even though Deleted
                            ' destination entries are not collected as targets.
                            Case V5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 V5211.Device.Common.CEnumDefine.EEditFlag.Deleted

                                If TargetCounter >= TargetArrayCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed.
                                ConvertItem(item, .Item(TargetArray(TargetCounter)))
                                TargetCounter += 1

                            Case Else
                                ' Do nothing

                        End Select

                    Next

                End If

            End If

        End With

        Return TargetCounter

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it first when it is
    ''' Nothing, and returns it.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As V5211.Device.UserAuth.CTrackInfo, ByVal dest As V511s.Device.UserAuth.CTrackInfo) As V511s.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New V511s.Device.UserAuth.CTrackInfo
        End If

        Dim i As Integer

        With dest

            ' TrackSetting is always replaced by a newly built object, so any settings already on
            ' a reused dest are not kept.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If source.TrackCounter IsNot Nothing Then

                .TrackCounter = New V511s.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0

                    ' Each counter list is rebuilt as a new collection and its elements are
                    ' converted in source order. Counters on a reused dest are therefore
                    ' discarded.
                    .TotalCounterList = New V511s.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New V511s.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New V511s.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New V511s.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New V511s.Device.UserAuth.Parameter.CSizeCounterCollection

                    For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' The flag goes through GetEditFlag because source and destination use separate
            ' EEditFlag enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the identity, password and box-limit fields from the source. Print and colour-send
    ''' permissions come from the source's function limits.
    ''' </summary>
    Shared Function ConvertTrackSetting(ByVal source As V5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V511s.Device.UserAuth.Parameter.CTrackSetting) As V511s.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New V511s.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' The IsSend value copied here is always overwritten below by the function-limit rule.
            With .ColorSend

                .IsSend = source.ColorSend.IsSend

            End With

            With .BoxNumberLimit

                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue

            End With

            With source.FunctionLimit

                ' Copy and print limits are combined, and the most permissive value wins. For
                ' example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" takes the first branch
                ' and allows both colour and black-and-white print. A Nothing value never equals
                ' "All" or "BlackOnly", so two Nothing limits deny both.
                If ("All".Equals(.EnableCopy2) = True) OrElse ("All".Equals(.EnablePrint2) = True) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly".Equals(.EnableCopy2) = True) OrElse ("BlackOnly".Equals(.EnablePrint2) = True) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour send is allowed only when fax send or scan is "All"; "BlackOnly" on
                ' either one still gives False.
                If ("All".Equals(.EnableFaxSend2) = True) OrElse ("All".Equals(.EnableScan2) = True) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. A Nothing dest is replaced by a new object, and since
    ''' dest is ByRef, the caller's variable also receives it.
    ''' </summary>
    Shared Function ConvertTypeCounter(ByVal source As V5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V511s.Device.UserAuth.Parameter.CTypeCounter) As V511s.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New V511s.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count. As with ConvertTypeCounter, a Nothing dest becomes a new
    ''' object that is also written back through ByRef.
    ''' </summary>
    Shared Function ConvertSizeCounter(ByVal source As V5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V511s.Device.UserAuth.Parameter.CSizeCounter) As V511s.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New V511s.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest

    End Function

End Class

End Namespace
