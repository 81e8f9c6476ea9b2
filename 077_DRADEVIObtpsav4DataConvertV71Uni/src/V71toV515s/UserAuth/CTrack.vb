' Converts track records from the V71 data objects into their V515s counterparts, either as a
' fresh collection or by overwriting flagged slots of an existing destination collection. Both
' collection routes hand each record to ConvertItem, which rebuilds the track setting through
' ConvertTrackSetting and the counter block through ConvertTypeCounter and ConvertSizeCounter.
' ConvertTrackSetting first copies the limit fields and then sets the print and send permission
' flags from the V71 function-limit strings, so those three flags never keep the copied values.
' The methods are shared and hold no state; the only shared data is the destination objects that
' callers pass in.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV515s.Common

Namespace V71toV515s.UserAuth
    Public Class CTrack

#Region "Collection"

        ''' <summary>
        ''' make a CTrackInfoCollection from the CTrackInfoCollection of other version.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection) As DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            ' The result has one entry per source item, in source order, with no filtering by edit
            ' flag. ConvertItem returns Nothing for a Nothing source, so such an item becomes a
            ' Nothing entry rather than being dropped. An empty source gives an empty collection.
            Dim destList As New DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Move elements of the CTrackInfoCollection from the other version 
        ''' to the CTrackInfoCollection which is of its own version.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Index of the destination collection counter
            Dim intCopyIndex As Integer = 0
            ' Number of added elements
            Dim intAddNum As Integer = 0
            ' Holds the destination indexes found in the first pass. It grows one element at a
            ' time through ReDim Preserve and stays Nothing when no slot qualifies, which is why
            ' the second pass is guarded by intAddNum.
            Dim intIndexDest() As Integer = Nothing

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then

                ' First pass: only destination entries from intStartIndex onward whose flag is
                ' Appended or Registered count as reusable slots. Example: with five entries and
                ' intStartIndex 2, the flags Registered, Modified and Appended at indexes 2 to 4
                ' give slots 2 and 4.
                For ii As Integer = intStartIndex To destList.Count - 1
                    Select Case destList.Item(ii).EditFlag
                        Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve intIndexDest(intAddNum)
                            intIndexDest(intAddNum) = ii
                            intAddNum += 1
                    End Select
                Next

                If intAddNum > 0 Then
                    ' Source items flagged Add, None or Update fill the collected slots in order;
                    ' other flags are skipped and use up no slot. Such source items beyond the
                    ' slots are not written.
                    For Each sourceItem As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Continuing the example, three qualifying source items write into
                                ' entries 2 and 4, and the third reaches this exit. The method
                                ' then returns 2, which is the number of slots overwritten and not
                                ' the number of source items.
                                If intCopyIndex >= intAddNum Then Exit For
                                ' ConvertItem changes the existing destination object in place, so
                                ' the collection reference itself is never reassigned even though
                                ' destList is passed ByRef.
                                ConvertItem(sourceItem, destList.Item(intIndexDest(intCopyIndex)))
                                intCopyIndex = intCopyIndex + 1
                        End Select
                    Next
                End If

            End If

            Return intCopyIndex

        End Function

#End Region

#Region "Item"

        ''' <summary>
        ''' Update the Properties of the other version 
        ''' for the Properties of the CTrackInfoCollection which is of its own version.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                               ByVal dest As DataObjectV515s.Device.UserAuth.CTrackInfo) As DataObjectV515s.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing and leaves any supplied dest untouched. When dest is
            ' given, its TrackSetting is always replaced by a new object. Its TrackCounter is
            ' replaced only when the source has one; otherwise the existing counter stays as it
            ' was.
            If source Is Nothing Then
                Return Nothing
            End If
            ' new_version
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.CTrackInfo()
            End If
            'update
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting, so none of the
                ' previous dest.TrackSetting values survive.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV515s.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Each counter list below is rebuilt from scratch, so old entries are
                        ' discarded and the new list mirrors the source list's length and order.
                        ' The source lists are read through Count directly, so they must be
                        ' non-null whenever TrackCounter is present.
                        Dim Index As Integer = 0
                        .TotalCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(Index), Nothing))
                        Next Index

                        .CopyCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(Index), Nothing))
                        Next Index

                        .PrintCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(Index), Nothing))
                        Next Index

                        .ScanFaxCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(Index), Nothing))
                        Next Index

                        .TotalSizeCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection
                        For Index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(Index), Nothing))
                        Next Index
                    End With
                End If

                ' The edit flag is mapped through CCommon.GetEditFlag instead of being copied,
                ' because the two versions use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the track setting into dest, creating it when dest is Nothing. Because dest is
        ''' ByRef, a caller that passes a variable receives the new object there as well as in the
        ''' return value. The source and every source sub-object read here must be non-null.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting
            End If
            'update
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The nested With blocks write into sub-objects that dest already holds; none of
                ' them is created here.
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
            End With

            ' The permission rules below run after the field copy, so they overwrite the IsPrint
            ' and IsSend values that were just copied from the source.
            Dim sFunctionLimit As DataObjectV71.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit

            '-------------------------------------------------------------------------------
            ' Print permissions of paper color
            '-------------------------------------------------------------------------------
            If ("All".Equals(sFunctionLimit.EnableCopy2) OrElse _
                "All".Equals(sFunctionLimit.EnablePrintSend2) OrElse _
                "All".Equals(sFunctionLimit.EnablePrint2)) Then
                ' Print permitted in full color
                dest.ColorPrint.IsPrint = True
                ' If any one of the three copy or print strings equals All, both flags are
                ' granted. This branch is tested first, so EnableCopy2 = "BlackOnly" together with
                ' EnablePrint2 = "All" still ends with both flags True.
                dest.BwPrint.IsPrint = True
            ElseIf ("BlackOnly".Equals(sFunctionLimit.EnableCopy2) OrElse _
                    "BlackOnly".Equals(sFunctionLimit.EnablePrintSend2) OrElse _
                    "BlackOnly".Equals(sFunctionLimit.EnablePrint2)) Then
                ' Print permitted in black and white only
                dest.ColorPrint.IsPrint = False
                ' This branch is reached only when none of the three strings is All and at least
                ' one is BlackOnly.
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                ' Any other value denies both flags, including Nothing or an All with different
                ' casing. Equals is called on the literal, so a Nothing field simply fails to
                ' match and does not throw.
                dest.BwPrint.IsPrint = False
            End If

            '-------------------------------------------------------------------------------
            ' Scanning permissions
            '-------------------------------------------------------------------------------
            If ("All".Equals(sFunctionLimit.EnableFaxSend2) OrElse _
                "All".Equals(sFunctionLimit.EnableScan2)) Then
                ' Permit scanning
                dest.ColorSend.IsSend = True
            Else
                ' Don't permit scanning
                dest.ColorSend.IsSend = False
            End If

            ' Scan permission uses the same exact match: All on either the fax send string or the
            ' scan string sets IsSend, and anything else clears it.
            Return dest

        End Function

#Region "Counter"

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each call there produces a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
            End If
            'update
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Follows the same pattern for size counters, copying the size code and the count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter
            End If
            'update
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

#End Region

    End Class
End Namespace
