' Converts user-auth track records from V74 data objects into V421 data objects, either into a new
' collection or into existing entries of a V421 collection. CreateCollection and MoveCollection
' both hand each source record to ConvertItem. ConvertItem copies the record's settings through
' ConvertTrackSetting, and it rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. All members are Shared and keep no state between calls. The colour print and
' send permissions in the result are derived from function-limit strings, not only copied from the
' matching source fields.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine


Namespace V74toV421.UserAuth
    ''' <summary>
    ''' Stateless holder of Shared conversion functions; nothing needs to be created or called in
    ''' any order before use.
    ''' </summary>
    Public Class CTrack
#Region "Create"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Create Collection from OBJ to DTO
        ''' </summary>
        ''' <param name="sourceList">OBJ Collection.</param>
        ''' <returns>DTO Collection</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection) _
            As V421.Device.UserAuth.CTrackInfoCollection

            ' Gets one output entry per source entry, in source order; sourceList must not be
            ' Nothing, because For Each over Nothing throws.
            Dim destination As New V421.Device.UserAuth.CTrackInfoCollection()
            ' 1 item
            For Each sourceItem As V74.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V421 record; a Nothing
                ' element in sourceList is added as Nothing.
                destination.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destination

        End Function

#End Region


#Region "Move/Update"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Move/Update Collection from OBJ to DTO.
        ''' </summary>
        ''' <param name="sourceList">OBJ Collection.</param>
        ''' <param name="destList">DTO Collection.</param>
        ''' <param name="intStartIndex">Base Index of DTO Collection.</param>
        ''' <returns>Update Count.</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As V421.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' Declare Variables
            Dim arrUpdateIndexes() As Integer = Nothing
            ' Number of target slots found in destList; it is also the size of arrUpdateIndexes.
            Dim intUpdateCount As Integer = 0
            ' Counts source records actually written into slots, and it is the value returned, so
            ' it can be smaller than intUpdateCount.
            Dim intIndex As Integer = 0  ' intIndex of array.
            Dim intListIndex As Integer  ' intIndex of list.

            ' 1 item
            With destList
                ' Check if have updating items.
                If intStartIndex <= .Count - 1 Then
                    ' Get updating indexes.
                    For intListIndex = intStartIndex To .Count - 1
                        ' Only entries flagged Appended or Modified at or after intStartIndex
                        ' become targets. For example, flags [Registered, Modified, Appended,
                        ' Registered] with intStartIndex 1 give arrUpdateIndexes {1, 2} and a
                        ' count of 2.
                        Select Case .Item(intListIndex).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Modified
                                ' Add intIndex to array.
                                ReDim Preserve arrUpdateIndexes(intUpdateCount)
                                arrUpdateIndexes(intUpdateCount) = intListIndex
                                intUpdateCount += 1 ' Count up
                        End Select
                    Next ' intIndex        

                    ' Update when have updating items.
                    If intUpdateCount > 0 Then
                        ' Source records are paired with target slots strictly in order: the nth
                        ' qualifying source record goes to the nth target slot.
                        For Each sourceItem As V74.Device.UserAuth.CTrackInfo In sourceList
                            ' Only add, update and none operation are available in the list.
                            Select Case sourceItem.EditFlag
                                ' Source records with any other flag are skipped without using a
                                ' slot. With source flags [Registered, other, Modified, Appended]
                                ' and 2 slots, the first and third records are written, the loop
                                ' stops at the fourth, and 2 is returned.
                                Case V74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Qualifying items beyond the last slot are not converted.
                                    If intIndex >= intUpdateCount Then Exit For
                                    ' ConvertItem overwrites the existing destination object in
                                    ' place, so its return value can be ignored here.
                                    ConvertItem(sourceItem, .Item(arrUpdateIndexes(intIndex)))
                                    intIndex += 1 ' Count up
                            End Select
                        Next
                    End If ' If intUpdateCount > 0 
                End If ' If intStartIndex <= .Count - 1 
            End With ' destList

            ' Return updating count.
            Return intIndex
        End Function
#End Region


#Region "Convert"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert Item from OBJ to DTO.
        ''' </summary>
        ''' <param name="source">OBJ Item.</param>
        ''' <param name="dest">DTO Item.</param>
        ''' <returns>DTO Item.</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V74.Device.UserAuth.CTrackInfo, _
            ByVal dest As V421.Device.UserAuth.CTrackInfo) As V421.Device.UserAuth.CTrackInfo

            ' Check if source is Nothing.
            If source Is Nothing Then
                ' A Nothing source yields Nothing and leaves any given dest unchanged.
                Return Nothing
            End If

            ' Check if dest is Nothing.
            If dest Is Nothing Then
                ' A new record is created only when the caller supplies none; otherwise the
                ' caller's object is modified directly.
                dest = New V421.Device.UserAuth.CTrackInfo()
            End If

            ' Nothing is passed as the target, so TrackSetting is always replaced by a new object,
            ' even when dest is an existing entry from MoveCollection.
            With dest
                ' Convert TrackSetting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Convert TrackCounter
                If Not source.TrackCounter Is Nothing Then
                    ' The counter block is rebuilt only when the source has one; otherwise dest
                    ' keeps whatever TrackCounter it already held.
                    .TrackCounter = New V421.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'TotalCounter
                        Dim indexTotalCounter As Integer = 0
                        ' Each of the five lists is replaced by a new collection, so old counters
                        ' in dest are discarded, not merged.
                        .TotalCounterList = New V421.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' The same loop variable is reused for all five lists. Each loop appends
                        ' converted copies in source order, and an empty source list gives an
                        ' empty collection.
                        For indexTotalCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(indexTotalCounter), Nothing))
                        Next

                        'CopyCounter
                        .CopyCounterList = New V421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For indexTotalCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(indexTotalCounter), Nothing))
                        Next

                        'PrintCounter
                        .PrintCounterList = New V421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For indexTotalCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(indexTotalCounter), Nothing))
                        Next

                        'ScanFaxCounter
                        .ScanFaxCounterList = New V421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For indexTotalCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(indexTotalCounter), Nothing))
                        Next

                        'TotalSizeCounter
                        .TotalSizeCounterList = New V421.Device.UserAuth.Parameter.CSizeCounterCollection
                        For indexTotalCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(indexTotalCounter), Nothing))
                        Next

                    End With
                End If

                ' Convert Extends property.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With ' dest

            ' Returns the same object passed in as dest, or the one created above.
            Return dest
        End Function
#End Region

#Region "ConvertTrackSetting"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert Item from OBJ to DTO.
        ''' </summary>
        ''' <param name="source">OBJ Item.</param>
        ''' <param name="dest">DTO Item.</param>
        ''' <returns>DTO Item.</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As V74.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As V421.Device.UserAuth.Parameter.CTrackSetting) As V421.Device.UserAuth.Parameter.CTrackSetting

            ' Check if dest is Nothing.
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a variable receives the new object through
                ' it; ConvertItem passes Nothing and uses only the return value.
                dest = New V421.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                ' source and each of its nested parts read below must not be Nothing.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' TotalPrint
                With .TotalPrint
                    ' Values are written into the nested objects that dest already holds; none of
                    ' them is created here.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The IsPrint values copied here and for ColorPrint are overwritten further
                    ' down by the function-limit rule.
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
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    ' Both the flag and value pairs are copied as they stand, with no check
                    ' between them.
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' FunctionLimit
                Dim functionLimit As V74.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit


                ' COLOR PRINT 
                If ("All".Equals(functionLimit.EnableCopy2) OrElse _
                           "All".Equals(functionLimit.EnablePrintSend2) OrElse _
                           "All".Equals(functionLimit.EnablePrint2)) Then

                    ' All
                    dest.ColorPrint.IsPrint = True
                    ' "All" in any of the three fields wins even if another field says
                    ' "BlackOnly". For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All"
                    ' sets both IsPrint flags True. The comparison is case-sensitive, so "all"
                    ' does not match.
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly".Equals(functionLimit.EnableCopy2) OrElse _
                      "BlackOnly".Equals(functionLimit.EnablePrintSend2) OrElse _
                      "BlackOnly".Equals(functionLimit.EnablePrint2)) Then

                    ' BlackOnly
                    dest.ColorPrint.IsPrint = False
                    ' This branch is reached only when no field is exactly "All"; then one
                    ' "BlackOnly" allows black-and-white printing only.
                    dest.BwPrint.IsPrint = True
                Else

                    ' None
                    dest.ColorPrint.IsPrint = False
                    ' Any other value, including Nothing, disables both kinds of printing. The
                    ' colour-send rule that follows replaces the copied IsSend the same way: it is
                    ' True only when EnableFaxSend2 or EnableScan2 is exactly "All".
                    dest.BwPrint.IsPrint = False
                End If

                ' COLOR SEND
                If ("All".Equals(functionLimit.EnableFaxSend2) OrElse _
                      "All".Equals(functionLimit.EnableScan2)) Then

                    ' All
                    dest.ColorSend.IsSend = True
                Else

                    ' NotAll
                    dest.ColorSend.IsSend = False
                End If


            End With

            ' Return
            Return dest
        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert Item from OBJ to DTO.
        ''' </summary>
        ''' <param name="source">OBJ Item.</param>
        ''' <param name="dest">DTO Item.</param>
        ''' <returns>DTO Item.</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V421.Device.UserAuth.Parameter.CTypeCounter) As V421.Device.UserAuth.Parameter.CTypeCounter

            ' Check if dest is Nothing.
            If dest Is Nothing Then
                ' dest is ByRef, so a caller's Nothing variable is replaced with the new counter.
                dest = New V421.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' This is a plain field copy, and source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ' Return
            Return dest
        End Function
#End Region

#Region "ConvertSizeCounter"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert Item from OBJ to DTO.
        ''' </summary>
        ''' <param name="source">OBJ Item.</param>
        ''' <param name="dest">DTO Item.</param>
        ''' <returns>DTO Item.</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V421.Device.UserAuth.Parameter.CSizeCounter) As V421.Device.UserAuth.Parameter.CSizeCounter

            ' Check if dest is Nothing.
            If dest Is Nothing Then
                ' dest is ByRef, so a caller's Nothing variable is replaced with the new counter.
                dest = New V421.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' This is a plain field copy, and source must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ' Return
            Return dest
        End Function
#End Region

    End Class
End Namespace
