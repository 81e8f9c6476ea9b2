' Converts V63 tracking records (a track setting plus usage counters) into V31 ones, either into a
' new collection or by writing over existing items of a V31 collection. CreateCollection converts
' every source item, while MoveCollection reuses selected target positions. Both go through
' ConvertItem, which calls ConvertTrackSetting for the setting and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. Print and send permissions in the setting are not
' copied directly but recomputed from the V63 function-limit strings.
Namespace V63toV31.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Produces one target item per source item, in source order. ConvertItem gets Nothing as
        ''' dest, so every item is new. An empty sourceList gives an empty collection, and a Nothing
        ''' entry adds Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection

            Dim value As New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection

            For Each item As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                value.Add(ConvertItem(item, Nothing))
            Next

            Return value

        End Function

        ''' <summary>
        ''' Overwrites existing target items instead of appending, and returns how many were
        ''' written. Target positions from intStartIndex on that are flagged Appended or Registered
        ''' become slots, in order. Source items flagged Registered, Modified or Deleted are then
        ''' converted into those slots one by one; other source items are skipped. The loop stops
        ''' once every slot is used, and destList keeps its length.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Int32) As Int32

            Dim intWorkCounter As Int32
            Dim intSurplusCounter As Int32
            Dim arrIndex() As Int32 = Nothing

            'Editされたレコードがリスト中に何件存在するか調べる
            'OriginalレコードをCountする
            intSurplusCounter = 0
            Dim intMoveCounter As Int32 = 0

            With DirectCast(destList, Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection)

                ' Nothing is moved and 0 is returned unless at least one entry lies from
                ' intStartIndex onward. For example, with Count = 5 and intStartIndex = 5 the
                ' block is skipped.
                If intStartIndex <= .Count - 1 Then
                    For intWorkCounter = intStartIndex To .Count - 1

                        Select Case .Item(intWorkCounter).EditFlag()

                            Case Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Grows the array by one each time, so arrIndex(k) holds the
                                ' position of the k-th slot.
                                ReDim Preserve arrIndex(intSurplusCounter)
                                arrIndex(intSurplusCounter) = intWorkCounter

                                intSurplusCounter += 1

                        End Select

                    Next

                    If intSurplusCounter > 0 Then

                        ' Example: Count = 4 and intStartIndex = 1, with target flags Registered,
                        ' Modified, Appended at positions 1 to 3, gives slots 1 and 3. Source
                        ' flags Appended, Modified, Deleted, Registered then behave as follows:
                        ' Appended is skipped, Modified goes into 1, Deleted goes into 3, and the
                        ' loop stops at Registered. The result is 2.
                        For Each trackInfo As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                            Select Case trackInfo.EditFlag()
                                Case Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered, Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The check comes before the conversion, so arrIndex is never
                                    ' read past its last slot.
                                    If intMoveCounter >= intSurplusCounter Then Exit For
                                    ConvertItem(trackInfo, .Item(arrIndex(intMoveCounter)))
                                    intMoveCounter += 1
                                Case Else
                            End Select

                        Next

                    End If

                End If

            End With

            Return intMoveCounter

        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns it. dest is ByVal, so a newly made item reaches the caller only
        ''' through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo
                End If

                Dim ret As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo = dest

                ' Passing Nothing makes ConvertTrackSetting build a new setting, so any
                ' TrackSetting already on a reused dest is replaced, not updated.
                ret.TrackSetting = ConvertTrackSetting(source.TrackSetting(), Nothing)

                ' A missing source counter leaves dest.TrackCounter as it was. Otherwise a fresh
                ' counter replaces it, and each of the five lists is rebuilt entry by entry in
                ' source order.
                If Not source.TrackCounter Is Nothing Then

                    ret.TrackCounter = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackCounter

                    With ret.TrackCounter
                        .TrackID = source.TrackCounter.TrackID()
                        .TrackType = source.TrackCounter.TrackType()

                        Dim index As Int32 = 0

                        .TotalCounterList = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With

                End If

                ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than assigned,
                ' since the two models declare separate EEditFlag enums.
                ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag())
                ret.IsExecuteCounterClear = source.IsExecuteCounterClear()

                Return dest

            End If

        End Function


        ''' <summary>
        ''' Writes into dest, creating it through the ByRef parameter when it is Nothing, and
        ''' returns the same object. The IsPrint and IsSend values copied from source are
        ''' overwritten in every branch further down, so the function-limit strings alone decide
        ''' them.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID()
                .TrackType = source.TrackType()

                .TrackName = source.TrackName()
                .TrackInfo = source.TrackInfo()

                .EnableTrackPassword = source.EnableTrackPassword()
                .TrackPassword = source.TrackPassword()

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

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With source.FunctionLimit()
                    ' Color 印刷項目
                    If ("All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2)) _
                    OrElse "All".Equals(.EnablePrint2) Then
                        ' Reached when copy, print-send or print is "All"; this test runs first,
                        ' so "All" anywhere beats "BlackOnly" elsewhere. Calling Equals on the
                        ' literal treats a Nothing level as no match instead of throwing.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2)) _
                    OrElse "BlackOnly".Equals(.EnablePrint2) Then

                        ' Reached when none is "All" but at least one is "BlackOnly"; for example,
                        ' copy "BlackOnly" with the other two "Off" allows black-and-white
                        ' printing only.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' No "All" or "BlackOnly" among the three, for example all "Off" or
                        ' Nothing, so both print flags are False.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False

                    End If

                    ' Color 送信項目
                    If "All".Equals(.EnableFaxSend2) _
                    OrElse "All".Equals(.EnableScan2) Then
                        ' Colour sending needs "All" on fax send or scan; "BlackOnly" on both
                        ' still gives False.
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies counter type and count into dest, or into a new counter created through the ByRef
        ''' parameter, and returns it; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType()
                .Count = source.Count()
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, carrying size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode()
                .Count = source.Count()
            End With
            Return dest
        End Function


    End Class
End Namespace
