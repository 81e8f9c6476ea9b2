' Converts user-authorization track records from the V32 data objects into their V66 counterparts.
' CreateCollection builds a new V66 collection by passing each source item to ConvertItem with no
' destination. MoveCollection instead overwrites existing destination entries, from a start index
' onward, that are flagged Appended or Modified. ConvertItem copies the track setting through
' ConvertTrackSetting, rebuilds the five counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and translates the edit flag with Common.CCommon.GetEditFlag.
' ConvertTrackSetting also derives the V66 function-limit strings from the V32 print and
' colour-send permissions.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V32toV66
Namespace V32toV66.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Items keep the order of the source enumeration. A Nothing source item makes ConvertItem
        ''' return Nothing, and that Nothing is still passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
            Dim CollectionObj As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                CollectionObj.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return CollectionObj
        End Function

        ''' <summary>
        ''' Works in two passes. The first collects the indices of destination entries from
        ''' intStartIndex onward whose flag is Appended or Modified. The second converts matching
        ''' source items into those entries in place. Example: destination flags [Registered,
        ''' Appended, Modified, Appended] with intStartIndex 1 give tmpIndex {1,2,3}. Two eligible
        ''' source items then fill positions 1 and 2, and the function returns 2. Only the items of
        ''' destList are changed; the reference itself is never reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim I As Integer
            Dim J As Integer
            Dim tmpIndex As Integer()
            Dim intDestCount As Integer
            Dim intDestIndex As Integer

            tmpIndex = Nothing
            intDestCount = 0
            intDestIndex = 0

            With destList
                ' An empty destList or a start index past the last entry skips both passes, so the
                ' function returns 0.
                If (intStartIndex <= .Count() - 1) Then
                    For I = intStartIndex To .Count() - 1
                        ' Only Appended and Modified entries become slots. Entries with any other
                        ' flag are left untouched.
                        Select Case .Item(I).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match. It stays Nothing when
                                ' nothing matches, which is why the second pass is guarded by
                                ' intDestCount.
                                ReDim Preserve tmpIndex(intDestCount)
                                tmpIndex(intDestCount) = I
                                intDestCount += 1
                            Case Else
                                Continue For
                        End Select
                    Next
                    If (intDestCount > 0) Then
                        For Each sourceItem As DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' Each source item flagged np, Add or Edit takes the next
                                ' collected slot in order. Once every slot is filled, the
                                ' remaining items are not moved.
                                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intDestIndex >= intDestCount Then Exit For
                                    ' Because an existing object is passed as the destination,
                                    ' ConvertItem fills it in place. The return value can be
                                    ' ignored, since the collection already holds that reference.
                                    ConvertItem(sourceItem, .Item(tmpIndex(intDestIndex)))
                                    intDestIndex += 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With

            ' The returned value equals the smaller of the number of eligible source items and the
            ' number of collected slots.
            Return intDestIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating one when dest is
        ''' Nothing, and returns it. This lets the method both create new items and update items
        ''' already in a collection.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo) As DataObjectV66.Device.UserAuth.CTrackInfo
            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.UserAuth.CTrackInfo
            End If

            Dim I As Integer

            With dest
                ' Nothing is passed as the destination, so dest.TrackSetting is always replaced by
                ' a new object rather than edited in place.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the TrackCounter already on dest is left as it
                ' was.
                If (source.TrackCounter IsNot Nothing) Then
                    .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        I = 0
                        ' Each counter list is created anew, so counts already on a reused dest
                        ' are discarded, not merged.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(I), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(I), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(I), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(I), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For I = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(I), Nothing))
                        Next
                    End With
                End If

                ' The flag is translated by a helper rather than assigned directly, because the
                ' V32 and V66 flags are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Writes into the nested objects of dest, such as TotalPrint and FunctionLimit, so those
        ''' objects must already exist on dest and on source. Identity, password and limit fields
        ''' are copied one to one.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            End If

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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' The function limits depend only on the two print flags. Colour printing
                    ' allowed gives "All", whatever the black-and-white flag is. Black-and-white
                    ' printing alone gives "BlackOnly", and neither gives "Off". Example:
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy, print-send and
                    ' print to "BlackOnly".
                    If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan are never set to "Off". Colour-send permission gives
                    ' "All", and otherwise they are limited to "BlackOnly".
                    If (source.ColorSend.IsSend) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Custom patterns are always disabled, whatever the source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, a caller passing a variable
        ''' that is Nothing gets the new object back in that variable. Callers here pass Nothing
        ''' directly, so they rely only on the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but for counters keyed by size code.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
