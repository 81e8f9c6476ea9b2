' Converts user-authentication track records, each holding track settings and usage counters, from
' the V60 data objects into the V421 data objects. CreateCollection builds a new V421 collection,
' while MoveCollection writes converted source items into existing destination items from a start
' index onward. Both hand each record to ConvertItem, which calls ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter for the nested parts. Each converter allocates its
' destination when given Nothing. The class keeps no state and all its members are Shared.
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports V60Common = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports V421Common = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V60toV421.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions, so callers never need an instance.
    ''' </summary>
    Public Class CTrack

#Region "Functions"

        ''' <summary>
        ''' Create new Destination Collection object and copy the data from source to dest
        ''' </summary>
        ''' <param name="sourceList">Source Collection need to convert</param>
        ''' <returns>dest CTrackInfoCollection object</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V60.CTrackInfoCollection) As V421.CTrackInfoCollection
            Dim destList As New V421.CTrackInfoCollection

            Dim sourceItem As V60.CTrackInfo
            For Each sourceItem In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V421 item. A
                ' Nothing source item yields Nothing, which is still passed to Add, so the output
                ' keeps one entry per source entry in the same order.
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Move data from source to dest.
        ''' </summary>
        ''' <param name="sourceList">Source Collection need to convert</param>
        ''' <param name="destList">Destination of the converting process. Existing items of this collection are overwritten with the processed data.</param>
        ''' <param name="intStartIndex">Start index of dest to add item</param>
        ''' <returns>Number of moved items</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As V60.CTrackInfoCollection, _
            ByRef destList As V421.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intChangeCount As Integer = 0
            Dim intCountForObject As Integer = 0
            ' Indexes of destination items that may be overwritten, grown by one slot per match
            ' through ReDim Preserve.
            Dim intChangeIndexArray() As Integer = Nothing

            Dim sItem As V60.CTrackInfo
            With destList
                ' Runs only when intStartIndex is not beyond the last index of destList; otherwise
                ' nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination items whose EditFlag is Registered are collected as
                        ' target slots; every other item is skipped and left untouched.
                        Select Case .Item(i).EditFlag
                            Case V421Common.CEnumDefine.EEditFlag.Registered
                            Case V421Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intChangeIndexArray(intChangeCount)
                        intChangeIndexArray(intChangeCount) = i
                        intChangeCount += 1
                    Next

                    ' With no eligible destination slot, the source list is never read and 0 is
                    ' returned.
                    If intChangeCount > 0 Then
                        ' Each source item flagged N_NoChange, A_C or C_Change takes the next slot
                        ' in order; those left over once the collected slots are used are not moved.
                        For Each sItem In sourceList
                            ' Source items are matched to slots purely by order. For example, with
                            ' five destination items, a start index of 2 and Registered flags at
                            ' indexes 2 and 4, the slots are {2, 4}; three Registered source items
                            ' fill slots 2 and 4 and the third is dropped.
                            Select Case sItem.EditFlag
                                Case V60Common.CEnumDefine.EEditFlag.Registered, _
                                    V60Common.CEnumDefine.EEditFlag.Registered, V60Common.CEnumDefine.EEditFlag.Registered
                                    If intCountForObject >= intChangeCount Then Exit For
                                    ' The existing destination object is converted in place, so
                                    ' references the caller already holds to it see the new
                                    ' values.
                                    ConvertItem(sItem, .Item(intChangeIndexArray(intCountForObject)))
                                    intCountForObject += 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With

            ' The count of converted items, which is at most the number of collected slots; in the
            ' example above it is 2.
            Return intCountForObject
        End Function

        ''' <summary>
        ''' Convert the data in source to data of dest object
        ''' </summary>
        ''' <param name="source">Source Object need to convert</param>
        ''' <param name="dest">Destination of the converting process.If dest = nothing, new object will be create</param>
        ''' <returns>dest object</returns>
        Public Shared Function ConvertItem(ByVal source As V60.CTrackInfo, ByVal dest As V421.CTrackInfo) As V421.CTrackInfo
            ' A Nothing source returns Nothing and leaves any supplied destination unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V421.CTrackInfo
            End If

            Dim i As Integer
            With dest
                ' Always passes Nothing, so the destination gets a newly built track setting
                ' instead of updating the one it held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the destination's TrackCounter is not assigned,
                ' so a reused destination keeps its earlier counter.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V421.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is replaced by a new collection and filled element by
                        ' element in source order, so no old entries from a reused destination
                        ' survive.
                        .TotalCounterList = New V421.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New V421.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New V421.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New V421.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New V421.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The V60 edit flag is mapped to its V421 value through the shared GetEditFlag
                ' helper, not copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert CTrackSetting data
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As V60.Parameter.CTrackSetting, _
            ByRef dest As V421.Parameter.CTrackSetting) As V421.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object
            ' assigned back to that variable as well as returned.
            If dest Is Nothing Then
                dest = New V421.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' Limit values are copied field by field into the sub-objects dest already holds;
                ' no new sub-objects are created here.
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

                ' The IsPrint and IsSend values copied above are overwritten here from the V60
                ' function-limit strings. "All" in any of the copy, print-send or print fields
                ' wins over "BlackOnly" in another, so EnableCopy2 = "BlackOnly" with EnablePrint2
                ' = "All" gives both colour and black-and-white printing. String.Equals is ordinal
                ' and case-sensitive, and a Nothing field just fails to match, so "all" or Nothing
                ' falls through to disabling both.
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

                    ' Colour sending is enabled only when fax send or scan is exactly "All";
                    ' "BlackOnly" or any other value disables it.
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
        ''' Convert CTypeCounter data
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As V60.Parameter.CTypeCounter, _
            ByRef dest As V421.Parameter.CTypeCounter) As V421.Parameter.CTypeCounter
            ' As in the other converters, a Nothing dest is allocated and, being ByRef, handed
            ' back to the caller's variable.
            If dest Is Nothing Then
                dest = New V421.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and its count are carried over; the object has no other
                ' fields set here.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert CSizeCounter data
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As V60.Parameter.CSizeCounter, _
            ByRef dest As V421.Parameter.CSizeCounter) As V421.Parameter.CSizeCounter
            ' A Nothing dest is allocated and returned through the ByRef parameter.
            If dest Is Nothing Then
                dest = New V421.Parameter.CSizeCounter
            End If

            With dest
                ' Copies the paper size code together with its count, one entry per size in the
                ' source list.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
