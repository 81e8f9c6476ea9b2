' Converts user-authentication track records from the V74 data objects into their V34 equivalents.
' CreateCollection builds a fresh V34 collection item by item. MoveCollection instead overwrites
' existing destination entries flagged Modified or Deleted with suitable source items, and returns
' how many it wrote. ConvertItem copies the setting, counters, edit flag and clear flag,
' delegating to ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Each converter
' creates its destination when given Nothing and returns the filled object.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV34.Common
Namespace V74toV34.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Keeps source order; a Nothing source entry becomes a Nothing entry in the result,
        ''' because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection
            Dim returnValue As New DataObjectV34.Device.UserAuth.CTrackInfoCollection

            For Each trackInfo As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                returnValue.Add(ConvertItem(trackInfo, Nothing))
            Next
            Return returnValue
        End Function

        ''' <summary>
        ''' Reuses destination slots from intStartIndex onward. For example, with five destination
        ''' entries, start index 2, and entries 2 and 4 Modified or Deleted, setIndex becomes {2,4}.
        ''' If the source then holds three Appended items, the first two overwrite entries 2 and 4
        ''' and the function returns 2. destList is updated in place, never reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                             ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            Dim setIndex() As Integer = Nothing
            Dim count As Integer = 0
            Dim sum As Integer = 0
            ' A start index past the last entry skips all work, and the function returns 0.
            If intStartIndex <= destList.Count - 1 Then
                ' TrackCounterについて、変更、削除のもの数を調べる。
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Grows the array by one for each match, so slot indexes stay in
                            ' ascending order.
                            ReDim Preserve setIndex(count)
                            setIndex(count) = i
                            count += 1
                    End Select
                Next
                ' 変更、削除のものがあればそれを結合
                If count > 0 Then
                    ' Source items with any other edit flag are skipped and do not use up a slot.
                    For Each trackInfo As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                        Select Case trackInfo.EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled; remaining source
                                ' items are left unconverted.
                                If sum >= count Then Exit For
                                ' Fills the existing destination object, so the return value is
                                ' not needed. The slot takes the source's edit flag and a new
                                ' TrackSetting, but it keeps its old TrackCounter when the source
                                ' has none.
                                ConvertItem(trackInfo, destList(setIndex(sum)))
                                sum += 1
                        End Select
                    Next
                End If
            End If
            Return sum
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when dest is
        ''' Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.CTrackInfo
            With dest
                ' Passing Nothing means a new setting object always replaces any setting that dest
                ' already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' With no source counter, dest.TrackCounter is left untouched rather than cleared.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV34.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim j As Integer = 0
                        ' Each counter list is rebuilt from scratch, so a reused dest does not
                        ' accumulate old entries, and source index order is kept.
                        .TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(j), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(j), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(j), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(j), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
                        For j = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(j), Nothing))
                        Next
                    End With
                End If
                ' The V74 edit flag is translated into the V34 enumeration by CCommon.GetEditFlag
                ' rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Dereferences source and its sub-objects without checks, so none may be Nothing. It
        ''' writes into dest's existing TotalPrint, BwPrint, ColorPrint, ColorSend and
        ''' BoxNumberLimit objects rather than creating them.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'カラープリント許可
                Dim sourceFunctionLimit As DataObjectV74.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
                'コピー、プリントsend、プリント
                If "All".Equals(sourceFunctionLimit.EnableCopy2) _
                    = True OrElse "All".Equals(sourceFunctionLimit.EnablePrintSend2) _
                    = True OrElse "All".Equals(sourceFunctionLimit.EnablePrint2) _
                    = True Then
                    ' Any of copy, print-send or print set to "All" grants both colour and
                    ' black-and-white printing, overriding the IsPrint values copied above. "All"
                    ' is tested first, so EnableCopy2 "BlackOnly" with EnablePrint2 "All" still
                    ' yields both True. String.Equals is case-sensitive, so "all" or Nothing does
                    ' not match.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(sourceFunctionLimit.EnableCopy2) _
                     = True OrElse "BlackOnly".Equals(sourceFunctionLimit.EnablePrintSend2) _
                     = True OrElse "BlackOnly".Equals(sourceFunctionLimit.EnablePrint2) _
                     = True Then
                    ' No "All" but at least one "BlackOnly" allows black-and-white printing only.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' Any other combination, including all three being Nothing, disables both
                    ' kinds of printing.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                'カラーＦＡＸ/Mail送信許可
                If "All".Equals(sourceFunctionLimit.EnableFaxSend2) = True _
                 OrElse "All".Equals(sourceFunctionLimit.EnableScan2) = True Then
                    ' Only fax-send and scan decide colour sending, and this replaces the
                    ' ColorSend.IsSend value copied earlier.
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller's Nothing variable receives the new object; ConvertItem
        ''' passes a literal Nothing and relies on the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter: SizeCode and Count are copied unchanged into dest or
        ''' a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
