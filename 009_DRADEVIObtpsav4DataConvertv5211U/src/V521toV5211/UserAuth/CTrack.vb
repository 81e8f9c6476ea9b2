' Converts V521 track records into V5211 track records, each with its settings and optional
' counters. CreateCollection turns each source item into a new record. MoveCollection instead
' writes source items over existing destination entries flagged Appended or Modified, starting at
' a given index. ConvertItem does the per-record work, delegating to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag.
' IsMonochrome is passed through to ConvertTrackSetting, where it changes how the copy and print
' limits are written.
Namespace V521toV5211.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Items are converted in source order, each into a new object. If an item is Nothing,
        ''' ConvertItem returns Nothing and that result is still passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            Dim clone As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo

            For Each item In sourceList
                clone.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next

            Return clone

        End Function

        ''' <summary>
        ''' Returns the number of source items written into destList. The first pass collects, from
        ''' intStartIndex onward, the indexes of destination entries flagged Appended or Modified.
        ''' The second pass writes each matching source item over the next collected entry. For
        ''' example, destination flags [Registered, Appended, Deleted, Modified] with intStartIndex
        ''' 0 give slots {1, 3}. With three matching source items, the first two overwrite entries 1
        ''' and 3 and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim index As Integer
            Dim intCount As Integer


            ' arrInt grows by one element per matching slot through ReDim Preserve, and intNum
            ' always equals its length.
            Dim arrInt As Integer()
            arrInt = Nothing
            Dim intNum As Integer

            intNum = 0

            intCount = 0

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo

            With destList
                ' Nothing is written, and 0 is returned, unless intStartIndex is below Count.
                If intStartIndex < .Count Then
                    For index = intStartIndex To .Count - 1
                        ' The empty Appended and Modified cases fall through to the recording code
                        ' below. Every other flag skips the entry.
                        Select Case .Item(index).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve arrInt(intNum)
                        arrInt(intNum) = index
                        intNum += 1
                    Next

                    If intNum > 0 Then
                        For Each item In sourceList
                            Select Case item.EditFlag
                                ' All three values in this case list are Registered, so only
                                ' source items flagged Registered are written.
                                Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered,
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered,
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' The check comes before the write, so once every collected
                                    ' slot is filled the loop ends and any remaining source items
                                    ' are ignored.
                                    If intCount >= intNum Then
                                        Exit For
                                    End If
                                    ' The existing destination object is modified in place. It
                                    ' gets a new TrackSetting, gets a new TrackCounter only when
                                    ' the source has one, and its EditFlag becomes the mapped
                                    ' source flag, Registered.
                                    ConvertItem(item, .Item(arrInt(intCount)), IsMonochrome)
                                    intCount = intCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCount
        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source. A supplied dest is modified in place, but dest is
        ''' ByVal, so an object created here reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            End If
            Dim i As Integer
            With dest


                ' TrackSetting is always rebuilt as a new object, replacing whatever dest held
                ' before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, the destination's existing TrackCounter is left
                ' untouched.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'TotalCounterList
                        i = 0
                        ' Each of the five counter lists is rebuilt from scratch and filled in
                        ' source order, so earlier entries are never kept. Every source list is
                        ' read through Count, so each must exist.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection

                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' Any flag outside GetEditFlag's seven cases comes back as the V5211 enum's
                ' default value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function
        ''' <summary>
        ''' dest is ByRef, so a created object is stored in the caller's variable as well as
        ''' returned. ColorSend, BoxNumberLimit and FunctionLimit are filled in place on dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                'TrackID
                .TrackID = source.TrackID
                'TrackType
                .TrackType = source.TrackType
                'TrackName
                .TrackName = source.TrackName
                'TrackInfo
                .TrackInfo = source.TrackInfo
                'EnableTrackPassword
                .EnableTrackPassword = source.EnableTrackPassword
                'TrackPassword
                .TrackPassword = source.TrackPassword
                'AccountStop
                .AccountStop = source.AccountStop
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
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' On colour devices the copy and print limits are copied as is. On monochrome
                    ' devices "BlackOnly" is widened to "All", so EnablePrint2 "BlackOnly" becomes
                    ' "All", and any other value is kept.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2

                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    Else

                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                    End If

                    'EnableScan2
                    .EnableScan2 = source.FunctionLimit.EnableScan2

                    'EnableFaxSend2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and count into the supplied object, or into a new one when dest
        ''' is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the size code and count in the same way as ConvertTypeCounter, and also creates
        ''' the object when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
