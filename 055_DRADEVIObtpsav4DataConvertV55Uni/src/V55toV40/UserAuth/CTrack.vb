' Converts user-authentication track data from the V55 data-object model into the V40 model.
' CreateCollection builds a new V40 list, while MoveCollection writes converted items into chosen
' entries of an existing list. Both call ConvertItem for each item, and ConvertItem delegates to
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts. All members
' are Shared and keep no state between calls.
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V55toV40.UserAuth
    Public Class CTrack

#Region "Create Collection"

        ''' <summary>
        ''' コレクションを生成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' Builds a new collection in source order. For a null source item ConvertItem returns
            ' Nothing, and that result is passed to Add as it is.
            Dim destList As New CTrackInfoCollection
            For Each sourceItem As SrcAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination items in place instead of creating new ones, and returns
        ''' how many were overwritten. destList is only read, and its items are changed; the
        ''' variable itself is never reassigned.
        ''' </summary>
        Public Shared Overloads Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intIdx As Integer
            Dim intAddIdx As Integer
            Dim intIndex() As Integer = Nothing
            intAddIdx = 0
            Dim intCount As Integer = 0
            With destList
                ' Returns 0 without converting anything when the start index is past the
                ' last destination item. For example, with 5 items, a start index of 5 returns 0.
                If intStartIndex > .Count - 1 Then
                    Return intCount
                End If

                '追加、更新インデックス退避
                For intIdx = intStartIndex To .Count - 1
                    Select Case .Item(intIdx).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per match and keeps earlier entries. It
                            ' stays Nothing when nothing matches, which is why the intAddIdx check
                            ' guards the loop below.
                            ReDim Preserve intIndex(intAddIdx)
                            intIndex(intAddIdx) = intIdx
                            intAddIdx += 1
                        Case Else
                    End Select
                Next

                '追加更新あり
                If intAddIdx > 0 Then
                    ' The nth source item flagged None, Add or Update is written into the nth
                    ' recorded slot. Source items with any other flag are skipped and use no slot,
                    ' and such source items beyond the recorded slots are left out.
                    For Each sourceItem As SrcAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified
                                ' Continuing the example, four eligible source items fill slots 0,
                                ' 2 and 3, the fourth reaches this exit, and 3 is returned.
                                If intCount >= intAddIdx Then Exit For
                                ' The return value is not needed because the existing destination
                                ' item is modified in place.
                                ConvertItem(sourceItem, .Item(intIndex(intCount)))
                                intCount += 1
                        End Select
                    Next
                End If
            End With

            Return intCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a null source. Otherwise it fills dest, or a new item when dest is
        ''' Nothing, and returns that item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CTrackInfo
            End If

            Dim intCount As Integer
            With dest
                ' Passing Nothing always creates a new setting object, so a reused dest does not
                ' keep its earlier TrackSetting.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is not touched, so a reused
                ' dest keeps its earlier counter.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        '台数(総合台帳)
                        intCount = 0
                        ' Each counter list is rebuilt as a new collection in source order rather
                        ' than merged with entries already on dest.
                        .TotalCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount), Nothing))
                        Next

                        'copy counter
                        .CopyCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount), Nothing))
                        Next

                        'print counter
                        .PrintCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount), Nothing))
                        Next

                        'scan fax
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next

                        'total size
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next
                    End With
                End If
                ' The flag is translated rather than copied because the source and destination use
                ' separate CEnumDefine enum types.
                .EditFlag = V55toV40.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a setting created here also reaches the caller's variable. The nested
        ''' TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit values are written into
        ''' the objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'total print
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'black print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This copied IsPrint value, and the ColorPrint one below, are overwritten by
                    ' the FunctionLimit rules at the end of this method.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'color print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'color send
                With .ColorSend
                    ' This copied value is likewise overwritten by the FunctionLimit rule below.
                    .IsSend = source.ColorSend.IsSend
                End With

                'box number limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'set color print, bw print, color send  start
                With source.FunctionLimit
                    ' "All" on any of the three fields takes priority over "BlackOnly" on any
                    ' other. For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" allows
                    ' both color and black printing. The comparison is case-sensitive, and a field
                    ' that is Nothing matches neither value, so it counts as prohibited unless
                    ' another field matches.
                    If "All".Equals(.EnableCopy2) = True OrElse "All".Equals(.EnablePrintSend2) = True OrElse "All".Equals(.EnablePrint2) = True Then
                        '全部許可
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) = True OrElse "BlackOnly".Equals(.EnablePrintSend2) = True OrElse "BlackOnly".Equals(.EnablePrint2) = True Then
                        '白黒のみ
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        '禁止
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' Color sending depends only on the fax-send and scan fields, and only on the
                    ' value "All". "BlackOnly" and EnablePrintSend2 never enable it.
                    If "All".Equals(.EnableFaxSend2) = True OrElse "All".Equals(.EnableScan2) = True Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
                'set color print, bw print, color send end
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. dest is ByRef, so a counter created when dest is
        ''' Nothing also reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count. As with ConvertTypeCounter, a newly created dest also
        ''' reaches the caller through ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region
    End Class
End Namespace
