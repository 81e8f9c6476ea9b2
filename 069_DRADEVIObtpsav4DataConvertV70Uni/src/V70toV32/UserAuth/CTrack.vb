' Converts user-authentication track data from the V70 object model to the V32 model.
' CreateCollection builds a new V32 collection. MoveCollection instead writes converted items into
' existing V32 entries flagged Appended or Modified. Both send each item through ConvertItem,
' which passes the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, then maps the edit flag. All methods are Shared and keep no state between
' calls.
Namespace V70toV32.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection) _
                                                        As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

        ' Items are added in source order, and no flag filtering is done here. A Nothing source
        ' item adds a Nothing entry, because ConvertItem returns Nothing for it.
        Dim destList As New v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        Dim item As v4.DataObjectV70.Device.UserAuth.CTrackInfo
        For Each item In sourceList
            destList.Add(ConvertItem(item, Nothing))
        Next

        Return destList
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim item As v4.DataObjectV70.Device.UserAuth.CTrackInfo
        Dim arrIndex() As Integer = Nothing
        Dim arrCount As Integer = 0
        Dim cnt As Integer = 0
        ' When the start index is not below Count, nothing is filled and 0 is returned.
        If intStartIndex < destList.Count Then
            ' Example: Count is 5 and intStartIndex is 1. Indexes 1 to 4 hold Appended, another
            ' flag, Modified and Appended, so arrIndex becomes {1, 3, 4}. If the source items are
            ' Modified, another flag, Registered, Appended and Modified, the first, third and
            ' fourth fill slots 1, 3 and 4. The last item finds no slot, and 3 is returned.
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' ReDim Preserve grows the array by one and keeps the indexes already
                        ' stored. If nothing matches, arrIndex stays Nothing, which is why
                        ' arrCount is checked before it is read.
                        ReDim Preserve arrIndex(arrCount)
                        arrIndex(arrCount) = i
                        arrCount += 1
                End Select
            Next
            If arrCount > 0 Then
                ' Source items flagged Add, Edit or NONE are paired in order with the collected
                ' slots. The first such item fills the first slot, the second fills the next, and
                ' so on. Items with any other flag are skipped and use no slot, and items beyond
                ' the slots are not filled in.
                For Each item In sourceList
                    Select Case item.EditFlag
                        Case v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' Stopping here once every slot is used keeps cnt at or below
                            ' arrCount. The returned value is therefore the number of dest entries
                            ' actually overwritten.
                            If cnt >= arrCount Then Exit For
                            ' The existing dest entry is changed in place, so the returned
                            ' reference is not needed.
                            ConvertItem(item, destList(arrIndex(cnt)))
                            cnt += 1
                    End Select
                Next
            End If
        End If

        Return cnt
    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV70.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v3.DataObjectV32.Device.UserAuth.CTrackInfo) _
                                       As v3.DataObjectV32.Device.UserAuth.CTrackInfo


        ' When source is Nothing, the result is Nothing and any dest passed in is left untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' A dest passed in is updated and returned. Passing Nothing makes a new object.
        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed as the target, so TrackSetting is always replaced by a new object.
            ' No earlier setting on a reused dest survives.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter is left as it was. A reused dest
            ' therefore keeps its old counters.
            If Not source.TrackCounter Is Nothing Then

                .TrackCounter = New v3.DataObjectV32.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    ' Each counter list is rebuilt from empty rather than merged, so the result
                    ' has the same count and order as the source list.
                    .TotalCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If
            ' The V70 edit flag is mapped through the shared helper rather than copied, because
            ' the two models use separate enums.
            .EditFlag = DataConvertV70.UnityToUnity.V70toV32.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function


    ''' <summary>
    ''' Because dest is ByRef, an object created here is also written back to the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) _
        As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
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
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' The IsPrint values copied above are overwritten here from FunctionLimit. "All" in
            ' any of the three copy or print fields takes precedence over "BlackOnly". For
            ' example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" enables both colour and
            ' black-and-white. String.Equals is case-sensitive and returns False for Nothing, so a
            ' missing or differently cased value falls through to disabling both.
            With source.FunctionLimit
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
                ' ColorSend.IsSend, copied above, is likewise replaced. Only the exact value "All"
                ' in fax send or scan enables it.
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
    ''' Copies the counter type and count one to one. A new object is made when dest is Nothing and,
    ''' through ByRef, handed back to the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
        As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, but copies the size code instead of the counter
    ''' type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
    As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
