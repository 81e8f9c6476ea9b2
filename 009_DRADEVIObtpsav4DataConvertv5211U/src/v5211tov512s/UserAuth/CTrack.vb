' Converts track records from the DataObjectV5211 UserAuth model into the DataObjectV512s model.
' The result goes either into a new collection (CreateCollection) or into chosen slots of an
' existing destination collection (MoveCollection). Both paths send each item through ConvertItem,
' which builds the TrackSetting through ConvertTrackSetting and rebuilds every counter list
' through ConvertTypeCounter and ConvertSizeCounter. All members are Shared and keep no state of
' their own, so they can be called in any order. The only objects they share are the caller's
' collections, whose items MoveCollection overwrites in place.
Namespace v5211tov512s.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Create TrackInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">source of TrackInfoCollection</param>
        ''' <returns>dest TrackInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfoCollection

            ' Builds a new collection in source order. An empty sourceList gives an empty
            ' collection. A Nothing entry makes ConvertItem return Nothing, and that Nothing is
            ' what gets added for that position.
            Dim oList As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfoCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new destination item for
                ' each entry.
                oList.Add(ConvertItem(source, Nothing))
            Next
            Return oList

        End Function

        ''' <summary>
        ''' Convert source items into the confirmed items of another collection
        ''' </summary>
        ''' <param name="sourceList">source TrackInfoCollection for searching</param>
        ''' <param name="destList">destLis Used as reference for item order. 
        ''' Then converted values will be written into its items </param>
        ''' <returns>Moved item count</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' lIndex collects the destination positions that may be overwritten and lCounter
            ' counts them. m is both the next slot to fill and the value returned.
            Dim lIndex() As Integer = Nothing
            Dim lCounter As Integer = 0
            Dim m As Integer = 0

            With destList
                ' Work happens only when the range from intStartIndex to the end holds at least
                ' one item. Otherwise nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    ' Only items from intStartIndex onward whose EditFlag is Registered become
                    ' slots. The array grows by one through ReDim Preserve for each hit, so slot
                    ' order follows destination order.
                    For i = intStartIndex To .Count - 1
                        If .Item(i).EditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                            .Item(i).EditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            ReDim Preserve lIndex(lCounter)
                            lIndex(lCounter) = i

                            lCounter += 1
                        End If
                    Next

                    If lCounter > 0 Then
                        ' Source items flagged None, Add or SkipAdd fill the collected slots one
                        ' by one, in order. Example: with slots 2, 5 and 7 and sources A (Add), B
                        ' (another flag) and C (None), A goes into 2, C goes into 5, and 2 is
                        ' returned. Once the collected slots are used up, the remaining qualifying
                        ' source items are skipped.
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                            ' A source item qualifies when its EditFlag is Registered or Appended;
                            ' other flags are passed over without using a slot. Example:
                            ' destination items 1 and 3 are Registered, giving slots {1, 3}.
                            ' Sources flagged Appended, another flag, Registered and Appended then
                            ' write the first into item 1 and the third into item 3. The fourth
                            ' meets m >= lCounter, the loop stops, and 2 is returned.
                            If source.EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                                source.EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                                source.EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended Then

                                If m >= lCounter Then Exit For
                                ' ConvertItem writes into the existing destination object rather
                                ' than replacing it, so the item keeps its position in destList
                                ' and the returned reference isn't needed.
                                ConvertItem(source, .Item(lIndex(m)))
                                m += 1
                            End If
                        Next
                    End If
                End If
            End With
            ' m is the number of destination items overwritten, from 0 up to lCounter.
            Return m

        End Function

        ''' <summary>
        ''' Create TrackInfo
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">Copy destItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing and leaves any passed dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' TrackSetting is always replaced by a newly built object, because Nothing is
                ' passed as its dest. The setting already on a reused dest is dropped.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no TrackCounter, dest keeps whatever counter it already
                ' held.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        ' Each counter list is a fresh collection filled in source order, so a
                        ' reused dest never keeps entries from an earlier conversion.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The flag goes through the shared helper instead of being copied, because the
                ' source and destination EditFlag enums are different types.
                .EditFlag = UnityToUnity.v5211tov512s.Common.CCommon.GetEditFlag(source.EditFlag)


                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Create TrackSetting
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">CopydestItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting

            ' Only dest is checked for Nothing. The source and its ColorSend, BoxNumberLimit and
            ' FunctionLimit are read directly and must be set.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID

                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                With .ColorSend
                    ' This copied value is overwritten below by the FunctionLimit mapping, so
                    ' ColorSend ends up depending only on EnableFaxSend2 and EnableScan2.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit
                    ' "All" in either the copy or the print string enables colour and
                    ' black-and-white printing. Otherwise "BlackOnly" in either enables
                    ' black-and-white only, and anything else enables neither. "All" wins:
                    ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" gives both True.
                    ' String.Equals is case-sensitive and returns False for Nothing, so a Nothing
                    ' or "all" value falls through to the last branch.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is on only when the fax send or scan string is exactly "All".
                    ' "BlackOnly", Nothing or any other value turns it off.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Create TypeCounter
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">Copy destItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
            ' Because dest is ByRef, a caller that passes a Nothing variable also gets the new
            ' object back through that variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Create SizeCounter
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">Copy destItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Only SizeCode and Count are carried over, in the same way the type counter
                ' conversion copies CounterType and Count.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
