' Converts user-authentication track records from the V70 data objects to their V40 counterparts.
' Each item goes through ConvertItem, which builds the setting with ConvertTrackSetting and each
' counter entry with ConvertTypeCounter or ConvertSizeCounter. CreateCollection builds a fresh V40
' collection, while MoveCollection writes converted items over selected existing entries of a V40
' collection. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV40.Common
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V70toV40.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Returns a new collection with one entry per source item, in source order. A Nothing item
        ''' in sourceList becomes a Nothing entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection) As DataObjectV40.Device.UserAuth.CTrackInfoCollection

            Dim temp As New DataObjectV40.Device.UserAuth.CTrackInfoCollection
            For Each track As DataObjectV70.Device.UserAuth.CTrackInfo In sourceList
                temp.Add(ConvertItem(track, Nothing))
            Next
            Return temp
        End Function

        ''' <summary>
        ''' Overwrites existing records in place. Destination entries from intStartIndex onward
        ''' flagged ADDED or MODIFIED become target slots. Source items flagged NONE, ADDED or
        ''' MODIFIED fill those slots in order, and the number written is returned. Source items
        ''' with other flags use no slot. If intStartIndex is not below Count, nothing is
        ''' written and 0 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' array holds the destList indexes that can take a source item. It grows by one slot
            ' per hit through ReDim Preserve, so arrayCount always equals its length.
            Dim array As Integer() = Nothing
            Dim arrayCount As Integer = 0
            Dim execCount As Integer = 0
            ' destList must not be Nothing, since its Count is read here. For example, with Count
            ' 5 and intStartIndex 2, indexes 2 to 4 are scanned, and a start of 5 or more skips
            ' everything.
            If intStartIndex <= (destList.Count - 1) Then
                For i As Integer = intStartIndex To (destList.Count - 1)
                    Dim t = destList(i)
                    Select Case t.EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve array(arrayCount)
                            array(arrayCount) = i
                            arrayCount += 1
                    End Select

                Next

                If arrayCount > 0 Then

                    For Each track As DataObjectV70.Device.UserAuth.CTrackInfo In sourceList
                        Select Case track.EditFlag
                            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The check runs before the conversion, so once every slot is used
                                ' the loop ends. For example, with slots {2, 4} and three eligible
                                ' sources, the first two go to destList(2) and destList(4), the
                                ' third stops the loop, and 2 is returned.
                                If execCount >= arrayCount Then Exit For
                                ' The return value is not needed because the existing entry is
                                ' passed as dest and filled in place, including its EditFlag.
                                ConvertItem(track, destList(array(execCount)))
                                execCount += 1

                        End Select
                    Next
                End If

            End If
            Return execCount
        End Function

        ''' <summary>
        ''' Fills dest when one is given, otherwise creates a new item, and returns it. A Nothing
        ''' source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV40.Device.UserAuth.CTrackInfo()
            With dest
                ' TrackSetting is always replaced by a newly built object, never updated in place,
                ' even when dest already exists.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' If the source has no counter, dest.TrackCounter is left as it was, so a reused
                ' dest keeps its old counters.
                If Not source.TrackCounter Is Nothing Then
                    dest.TrackCounter = New DataObjectV40.Device.UserAuth.Parameter.CTrackCounter()
                    With dest.TrackCounter
                        .TrackID = source.TrackCounter.TrackID

                        .TrackType = source.TrackCounter.TrackType


                        Dim intI As Integer = 0

                        ' Every counter list is created anew and refilled in source order. A
                        ' reused dest therefore never mixes old and new entries.
                        .TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intI = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intI), Nothing))

                        Next
                        .CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intI = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intI), Nothing))

                        Next
                        .PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intI = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intI), Nothing))

                        Next

                        .ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intI = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intI), Nothing))

                        Next

                        .TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intI = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1

                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intI), Nothing))
                        Next

                    End With
                End If

                ' The edit flag goes through CCommon.GetEditFlag rather than a direct assignment
                ' because the V70 and V40 flags belong to different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function


        ''' <summary>
        ''' source must not be Nothing, because its fields are read without a check. When dest is
        ''' Nothing, the new object is also written back to the caller's variable through ByRef.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' No sub-objects are created here. TotalPrint, BwPrint, ColorPrint, ColorSend and
                ' BoxNumberLimit must already exist on dest.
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit
                    ' This block runs after the direct copies, so it alone decides the final
                    ' IsPrint and IsSend values. Calling Equals on the literal gives False for a
                    ' Nothing property instead of failing. "All" in any of the three print fields
                    ' wins over "BlackOnly". For example, EnableCopy2 "BlackOnly" with
                    ' EnablePrint2 "All" sets both flags to True.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any value other than "All" or "BlackOnly", including Nothing, turns off
                        ' both colour and black-and-white printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False

                    End If
                    ' Colour sending is True only when fax sending or scanning is "All". A
                    ' "BlackOnly" value there gives False.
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing and
        ''' passing it back through ByRef. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way as ConvertTypeCounter. The same rules
        ''' apply for a Nothing dest and a Nothing source.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count


            End With
            Return dest
        End Function


    End Class
End Namespace
