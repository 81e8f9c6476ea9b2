' Converts user-authentication track data from the V53 data objects to the V34 ones.
' CreateCollection builds a new V34 collection, while MoveCollection writes converted items into
' existing slots of a V34 collection. Both go through ConvertItem, which fills one V34 track from
' its setting via ConvertTrackSetting and its counter lists via ConvertTypeCounter and
' ConvertSizeCounter. Each helper takes an optional destination, creates one when it is Nothing,
' and returns the filled object. All methods are Shared, and no state is kept between calls.
Imports V34Param = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports V53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V34Auth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports V53Auth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V34Common = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV34.Common

Namespace V53toV34.UserAuth

    ''' <summary>
    ''' Track class's data convert interface, for all model
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' Track collectionを作成する
        ''' </summary>
        ''' <param name="sourceList">変換元のTrack collection</param>
        ''' <returns>変換先のTrack collection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V53Auth.CTrackInfoCollection) As V34Auth.CTrackInfoCollection
            ' Each source item becomes a new V34 item in the same order. A Nothing element in
            ' sourceList yields a Nothing entry, because ConvertItem returns Nothing for it.
            ' sourceList itself must not be Nothing.
            Dim destList As New V34Auth.CTrackInfoCollection
            For Each source As V53Auth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Track collectionのデータを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のTrack collection</param>
        ''' <param name="destList">変換先のTrack collection</param>
        ''' <param name="intStartIndex">転送先の開始位置</param>
        ''' <returns>変換した数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V53Auth.CTrackInfoCollection, _
                                              ByRef destList As V34Auth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' 変換先インデックス
            Dim dest As Integer
            ' arrIndex collects the positions of destination slots that may be overwritten, and
            ' intCopyCnt is their count. intIndex counts the source items written so far, which is
            ' also the result.
            Dim arrIndex() As Integer = Nothing
            Dim intCopyCnt As Integer = 0
            Dim intIndex As Integer = 0
            Dim item As V53Auth.CTrackInfo
            With destList
                ' A start index past the last item, or an empty destList, skips all work and
                ' returns 0.
                If intStartIndex <= .Count - 1 Then
                    For dest = intStartIndex To destList.Count - 1
                        ' Only slots whose EditFlag is Modified are marked; every other slot is
                        ' passed over and left untouched.
                        Select Case .Item(dest).EditFlag
                            Case V34Common.CEnumDefine.EEditFlag.Modified, _
                                    V34Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per marked slot, so slot positions stay in
                        ' ascending order.
                        ReDim Preserve arrIndex(intCopyCnt)
                        arrIndex(intCopyCnt) = dest
                        intCopyCnt += 1
                    Next
                    If intCopyCnt > 0 Then
                        ' Worked example: destination flags [Modified, other, Modified] from start
                        ' 0 give arrIndex {0, 2}. With three Modified source items, the first two
                        ' are converted into slots 0 and 2, the third is dropped, and 2 is
                        ' returned.
                        For Each item In sourceList
                            Select Case item.EditFlag
                                Case V53Common.CEnumDefine.EEditFlag.Modified, _
                                        V53Common.CEnumDefine.EEditFlag.Modified, _
                                        V53Common.CEnumDefine.EEditFlag.Modified
                                    ' Each source item flagged none, add or modify takes the next
                                    ' marked slot, in order. Other source flags are skipped and
                                    ' use no slot. Such items beyond the marked slots are left
                                    ' out.
                                    If intIndex >= intCopyCnt Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' ByRef destList reference itself is never replaced.
                                    ConvertItem(item, .Item(arrIndex(intIndex)))
                                    intIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The number of source items written, which is at most the number of marked slots.
            Return intIndex
        End Function

        ''' <summary>
        ''' Trackのデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のTrack</param>
        ''' <param name="dest">変換先のTrack</param>
        ''' <returns>変換先のTrack</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V53Auth.CTrackInfo, ByVal dest As V34Auth.CTrackInfo) As V34Auth.CTrackInfo
            ' A Nothing source gives Nothing and leaves any passed dest unchanged.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New V34Auth.CTrackInfo
            Dim index As Integer
            With dest
                ' Nothing is passed here, so TrackSetting is always replaced by a new object, even
                ' when dest already exists. source.TrackSetting must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, an existing dest keeps its TrackCounter as it
                ' was rather than having it cleared.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New V34Param.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        index = 0
                        ' Each counter list is rebuilt as a new collection of newly converted
                        ' entries in source order. The source's list objects are therefore not
                        ' placed into dest.
                        .TotalCounterList = New V34Param.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New V34Param.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New V34Param.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New V34Param.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        .TotalSizeCounterList = New V34Param.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If
                ' The flag is mapped by CCommon.GetEditFlag because the V53 and V34 edit-flag
                ' enums are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CTrackSettingを変換する
        ''' </summary>
        ''' <param name="source">変換元CTrackSetting</param>
        ''' <param name="dest">変換先CTrackSetting</param>
        ''' <returns>変換後CTrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V53Param.CTrackSetting, ByRef dest As V34Param.CTrackSetting) As V34Param.CTrackSetting
            ' source must not be Nothing, since its fields are read without a check. Nested
            ' objects of dest such as TotalPrint are written through here, not created.
            If dest Is Nothing Then dest = New V34Param.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The IsPrint values copied here and for ColorPrint are overwritten below by
                    ' the FunctionLimit rules.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            ' "All" is checked before "BlackOnly", so any of the three copy or print fields set to
            ' "All" enables both colour and black printing. For example, EnableCopy2 "BlackOnly"
            ' with EnablePrint2 "All" gives both True. A field that is Nothing or holds any other
            ' text matches neither test, and if all three are such values, both are disabled.
            With source.FunctionLimit
                If "All".Equals(.EnableCopy2) OrElse _
                    "All".Equals(.EnablePrintSend2) OrElse _
                    "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                   "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                   "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' ColorSend.IsSend copied above is likewise overwritten. It is True only when fax
                ' send or scan is "All".
                If "All".Equals(.EnableFaxSend2) OrElse _
                    "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounterを変換する
        ''' </summary>
        ''' <param name="source">変換元CTypeCounter</param>
        ''' <param name="dest">変換先CTypeCounter</param>
        ''' <returns>変換後CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V53Param.CTypeCounter, ByRef dest As V34Param.CTypeCounter) As V34Param.CTypeCounter
            ' Because dest is ByRef, a caller passing a variable also gets the new object back in
            ' it. When Nothing is passed as a literal, only the return value carries the result.
            If dest Is Nothing Then dest = New V34Param.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounterを変換する
        ''' </summary>
        ''' <param name="source">変換元CSizeCounter</param>
        ''' <param name="dest">変換先CSizeCounter</param>
        ''' <returns>変換後CSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V53Param.CSizeCounter, ByRef dest As V34Param.CSizeCounter) As V34Param.CSizeCounter
            ' Same pattern as ConvertTypeCounter; only the size code and count are copied.
            If dest Is Nothing Then dest = New V34Param.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
