' Converts user-authentication track records from the V74 data objects into the V41 data objects.
' CreateCollection builds a new V41 list from a V74 list. MoveCollection instead writes V74 items
' into chosen existing V41 entries. Both delegate each record to ConvertItem, which calls
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts. When a
' destination object is passed in, it is updated in place; when Nothing is passed, a new one is
' created.
Imports DataObjV4441 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjV4441Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Imports DataObjV7441 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjV7441Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V74toV41.UserAuth
    Public Class CTrack

#Region " CreateCollection "

        ''' <summary>
        ''' Produces a fresh V41 list with one entry per source entry, in the same order. A Nothing
        ''' source entry becomes a Nothing entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjV7441.Device.UserAuth.CTrackInfoCollection) As DataObjV4441.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjV4441.Device.UserAuth.CTrackInfoCollection

            For Each srcItem As DataObjV7441.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(srcItem, Nothing))
            Next

            Return destList
        End Function

#End Region

#Region " MoveCollection "

        ''' <summary>
        ''' Overwrites destination entries from intStartIndex onward whose EditFlag is Appended with
        ''' source entries flagged Appended, Registered or Modified, pairing them in order. Returns
        ''' how many destination entries were written. For example, with intStartIndex 2 and
        ''' destination flags Appended, Registered, Appended at indexes 2 to 4, the targets are 2
        ''' and 4. The first two qualifying source items fill them, and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjV7441.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjV4441.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Grows one slot per match via ReDim Preserve; it stays Nothing when nothing matches,
            ' so it is only read when intTargetCount > 0.
            Dim intWorkTargetIndex() As Integer = Nothing
            Dim intTargetCount As Integer = 0
            Dim intCurrent As Integer = 0
            With destList
                ' A start index past the end leaves the list untouched and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjV4441Common.CEnumDefine.EEditFlag.Appended, DataObjV4441Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intWorkTargetIndex(intTargetCount)
                                intWorkTargetIndex(intTargetCount) = intIndex
                                intTargetCount += 1
                        End Select
                    Next

                    If intTargetCount > 0 Then
                        For Each srcItem As DataObjV7441.Device.UserAuth.CTrackInfo In sourceList
                            Select Case srcItem.EditFlag
                                Case DataObjV7441Common.CEnumDefine.EEditFlag.Appended, DataObjV7441Common.CEnumDefine.EEditFlag.Registered, DataObjV7441Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot has been filled, so any
                                    ' extra qualifying source items are ignored.
                                    If intCurrent >= intTargetCount Then Exit For
                                    ' Passing the existing entry makes ConvertItem update that
                                    ' object in place rather than allocate a new one.
                                    ConvertItem(srcItem, .Item(intWorkTargetIndex(intCurrent)))
                                    intCurrent += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intCurrent
        End Function

#End Region

#Region " ConvertItem "

        ''' <summary>
        ''' Returns Nothing when source is Nothing; otherwise it fills dest, or a new object when
        ''' dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjV7441.Device.UserAuth.CTrackInfo, ByVal dest As DataObjV4441.Device.UserAuth.CTrackInfo) As DataObjV4441.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjV4441.Device.UserAuth.CTrackInfo
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so any
                ' TrackSetting already on dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' With no source counter, dest.TrackCounter keeps whatever it held before, which
                ' matters when MoveCollection passes an existing entry.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjV4441.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Each of the five counter lists is rebuilt from scratch, so the
                        ' destination lists end with exactly the source's entries in source order.
                        .TotalCounterList = New DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjV4441.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                End If


                ' The V74 edit flag is mapped through the shared helper, not copied directly,
                ' because the two versions use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' source must not be Nothing, and dest's nested TotalPrint, BwPrint, ColorPrint, ColorSend
        ''' and BoxNumberLimit objects must already exist. Only their properties are assigned; the
        ''' objects themselves are never created here.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjV7441.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjV4441.Device.UserAuth.Parameter.CTrackSetting) As DataObjV4441.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjV4441.Device.UserAuth.Parameter.CTrackSetting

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

                ' This IsSend value, and the IsPrint values copied above, are overwritten by the
                ' FunctionLimit rules below, so those rules decide the final values.
                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit
                    ' "All" in any of the three print-related limits takes priority over
                    ' "BlackOnly". For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All"
                    ' enables both colour and black-and-white printing. Only "BlackOnly" with no
                    ' "All" enables black-and-white alone, and any other values disable both. A
                    ' Nothing value simply fails to match, because the comparison is called on the
                    ' literal.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is enabled only when fax send or scan is "All"; "BlackOnly"
                    ' or any other value disables it.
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
        ''' Copies the counter type and count. The ByRef dest receives the new object when Nothing
        ''' is passed, and the same object is also returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjV7441.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjV4441.Device.UserAuth.Parameter.CTypeCounter) As DataObjV4441.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjV4441.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjV7441.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjV4441.Device.UserAuth.Parameter.CSizeCounter) As DataObjV4441.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjV4441.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
