' Converts track records, each holding a track setting and optional usage counters, from the V74
' data objects into the V512s ones. CreateCollection builds a new destination list by running
' ConvertItem on each source item with no destination. MoveCollection instead overwrites existing
' destination items, pairing them in order with qualifying source items. ConvertItem copies the
' setting through ConvertTrackSetting, rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. Every method is Shared
' and the class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV512s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V74toV512s.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions; each helper fills the destination it is given, or a
    ''' new one when given Nothing, and returns it.
    ''' </summary>
    Public Class CTrack
        '-------------------------------------------------------------------------------
        '   Method :Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection) As V512s.Device.UserAuth.CTrackInfoCollection
        '   Input  :sourceList  :CTrackInfoCollection(V74)
        '   Output :CTrackInfoCollection(V512s)
        '   Purpose:Create new collection
        '-------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection) As V512s.Device.UserAuth.CTrackInfoCollection
            ' Items are added in source order; sourceList must not be Nothing, since For Each over
            ' Nothing throws.
            Dim ret As New V512s.Device.UserAuth.CTrackInfoCollection
            Dim src As V74.Device.UserAuth.CTrackInfo

            For Each src In sourceList
                ' Passing Nothing makes ConvertItem create a new V512s item; a Nothing source item
                ' makes ConvertItem return Nothing, and that Nothing is passed to Add.
                ret.Add(ConvertItem(src, Nothing))
            Next

            Return ret
        End Function

        '-------------------------------------------------------------------------------
        '   MoveCollection()
        '   Input  :sourceList     :CTrackInfoCollection(V74)
        '           destList       :CTrackInfoCollection(V512s)
        '           intStartIndex  :Start Index destList
        '   Output :(int) Count of new object added.
        '   Purpose:Set param from Source to Destination (The high-speed processing version)
        '           Assumption that source data order is ascending order.
        '           If you do not meet these assumptions, you set the parameter for each item.
        '-------------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
                        ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection, _
                        ByRef destList As V512s.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer

            Dim src As V74.Device.UserAuth.CTrackInfo

            ' arrDestIndex collects the destination indexes open for overwriting and ni counts
            ' them; cnt counts items actually written and is the return value.
            Dim arrDestIndex() As Integer = Nothing
            Dim ni As Integer = 0
            Dim cnt As Integer = 0

            Dim dest As V512s.Device.UserAuth.CTrackInfoCollection
            dest = destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= dest.Count - 1 Then
                ' Example: five destination items, intStartIndex 2, flags Appended at 2,
                ' Registered at 3 and Modified at 4 give arrDestIndex = {2, 4} and ni = 2.
                For i As Integer = intStartIndex To dest.Count - 1
                    Select Case dest(i).EditFlag
                        Case V512s.Device.Common.CEnumDefine.EEditFlag.Appended, V512s.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one slot while keeping the indexes already
                            ' stored.
                            ReDim Preserve arrDestIndex(ni)
                            arrDestIndex(ni) = i
                            ni += 1
                    End Select
                Next
                ' If there is no new data, get out
                If ni > 0 Then
                    ' Pairing is by position: the k-th qualifying source item is written into
                    ' dest(arrDestIndex(k)), so results are only right when both sides are in the
                    ' same order.
                    For Each src In sourceList
                        Select Case src.EditFlag
                            ' Source flags come from the V74 enum and destination flags from the
                            ' V512s enum. Deleted source items also use up a slot, and items with
                            ' any other flag are skipped without using one.
                            Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Deleted
                                '---------------------------
                                'New out Set
                                '----------------------------
                                If cnt >= ni Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its TrackSetting is replaced by a new object, its TrackCounter
                                ' is replaced when the source has counters, and its EditFlag is
                                ' overwritten.
                                ConvertItem(src, dest(arrDestIndex(cnt)))
                                ' Once cnt reaches ni, further source items are ignored. With
                                ' fewer qualifying source items, the remaining slots are left
                                ' untouched and the result is below ni.
                                cnt += 1
                        End Select
                    Next
                End If
            End If
            ' Clears only the local alias; destList itself is never reassigned.
            dest = Nothing
            ' Returns 0 when intStartIndex is out of range or no destination item is Appended or
            ' Modified.
            Return cnt
        End Function

        '-------------------------------------------------------------------------------
        '   ConvertItem()
        '   Input  :source    :TrackInfo(V74)
        '           dest      :TrackInfo(V512s)
        '   Output :TrackInfo(V512s)
        '   Purpose:move CTrackInfo
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem( _
                        ByVal source As V74.Device.UserAuth.CTrackInfo, _
                        ByVal dest As V512s.Device.UserAuth.CTrackInfo) As V512s.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves dest as it was.
            If source Is Nothing Then Return Nothing
            ' Without a destination a new item is built; otherwise the caller's object is changed
            ' and also returned.
            If dest Is Nothing Then dest = New V512s.Device.UserAuth.CTrackInfo

            Dim d As V512s.Device.UserAuth.CTrackInfo = dest
            With d
                ' A fresh setting object is always built, so any TrackSetting already on dest is
                ' replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, TrackCounter on dest is not assigned at all.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New V512s.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim ni As Integer = 0

                        ' Each counter list is replaced by a new collection filled in source
                        ' order. The source list must not be Nothing, because reading Count on
                        ' Nothing throws.
                        .TotalCounterList = New V512s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ni = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ni), Nothing))
                        Next

                        .CopyCounterList = New V512s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ni = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ni), Nothing))
                        Next

                        .PrintCounterList = New V512s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ni = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ni), Nothing))
                        Next

                        .ScanFaxCounterList = New V512s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ni = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ni), Nothing))
                        Next

                        ' Size counters use ConvertSizeCounter; the other four lists hold type
                        ' counters.
                        .TotalSizeCounterList = New V512s.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ni = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ni), Nothing))
                        Next

                    End With
                End If

                ' The V74 edit flag is translated into the V512s enum by GetEditFlag, not copied
                ' as a number.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        '-------------------------------------------------------------------------------
        '   ConvertTrackSetting()
        '   Input  :source    :TrackSetting(V74)
        '           dest      :TrackSetting(V512s)
        '   Output :TrackSetting(V512s)
        '   Purpose:move CTrackSetting
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting( _
                        ByVal source As V74.Device.UserAuth.Parameter.CTrackSetting, _
                        ByRef dest As V512s.Device.UserAuth.Parameter.CTrackSetting) As V512s.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, a caller passing a variable that holds Nothing gets the new
            ' object in that variable. ConvertItem passes the literal Nothing, so there only the
            ' return value carries it.
            If dest Is Nothing Then dest = New V512s.Device.UserAuth.Parameter.CTrackSetting

            Dim d As V512s.Device.UserAuth.Parameter.CTrackSetting = dest
            With d
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' Writes into the TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
                ' objects already on dest, so the V512s setting must provide them non-Nothing.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' Bw Limit
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The IsPrint value copied here is then replaced by the function-limit
                    ' decision below.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' Color Limit
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    ' As with black-and-white printing, this IsPrint is replaced further down.
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' ColorSend Limit
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Box Limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' separate fields.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                Dim sourceFunctionLimit As V74.Device.UserAuth.Parameter.CFunctionLimit
                sourceFunctionLimit = source.FunctionLimit
                ' "All" in any of copy, print-send or print turns on both colour and
                ' black-and-white printing. Failing that, "BlackOnly" in any of them turns on
                ' black-and-white only, and otherwise both are off. Example: EnableCopy2
                ' "BlackOnly" with EnablePrint2 "All" gives both True. String.Equals makes an
                ' exact, case-sensitive match, and a Nothing field matches neither value.
                If "All".Equals(sourceFunctionLimit.EnableCopy2) OrElse _
                   "All".Equals(sourceFunctionLimit.EnablePrintSend2) OrElse _
                   "All".Equals(sourceFunctionLimit.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(sourceFunctionLimit.EnableCopy2) OrElse _
                       "BlackOnly".Equals(sourceFunctionLimit.EnablePrintSend2) OrElse _
                       "BlackOnly".Equals(sourceFunctionLimit.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending is allowed only when fax send or scan is "All"; "BlackOnly" or
                ' any other value gives False.
                If "All".Equals(sourceFunctionLimit.EnableFaxSend2) OrElse _
                   "All".Equals(sourceFunctionLimit.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
                ' Clears the local reference only; the source setting is unchanged.
                sourceFunctionLimit = Nothing

            End With
            Return dest
        End Function

        '-------------------------------------------------------------------------------
        '   ConvertTypeCounter()
        '   Input  :source    :Source Object
        '           dest      :TypeCounter
        '   Output :Nothing   :Set the new object at destination Object
        '                     :not Nothing :Update the destination object.
        '   Purpose:move(Set) Object
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As V512s.Device.UserAuth.Parameter.CTypeCounter) As V512s.Device.UserAuth.Parameter.CTypeCounter

            ' The ByRef dest receives the new object when it was Nothing; the counter type and
            ' count are then copied one to one.
            If dest Is Nothing Then dest = New V512s.Device.UserAuth.Parameter.CTypeCounter

            Dim d As V512s.Device.UserAuth.Parameter.CTypeCounter = dest
            With d
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '-------------------------------------------------------------------------------
        '   ConvertSizeCounter()
        '   Input  :source    :SizeCounter
        '           dest      :SizeCounter
        '   Output :Nothing   :Set the new object at destination Object
        '                     :not Nothing :Update the destination object.
        '   Purpose:move(Set) Object
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As V512s.Device.UserAuth.Parameter.CSizeCounter) As V512s.Device.UserAuth.Parameter.CSizeCounter

            ' Works like ConvertTypeCounter but copies the size code instead of a counter type.
            If dest Is Nothing Then dest = New V512s.Device.UserAuth.Parameter.CSizeCounter

            Dim d As V512s.Device.UserAuth.Parameter.CSizeCounter = dest
            With d
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class

End Namespace
