' Copies user-auth track records (CTrackInfo) from one v5211 collection into another, either as
' fresh objects or by overwriting existing destination items. CreateCollection and MoveCollection
' both hand each item to ConvertItem. ConvertItem builds the nested setting with
' ConvertTrackSetting and rebuilds every counter list with ConvertTypeCounter and
' ConvertSizeCounter. No state is kept between calls, and MoveCollection changes the destination
' collection's items in place.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV401.Common
Imports v5211Device = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports v401Device = DRADEVIO.bt.psa.v4.DataObjectV401.Device

Namespace V52toV401.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Returns a new collection with one converted entry per source item, in source order.
        ''' Passing Nothing as dest makes ConvertItem allocate each entry, so the settings, counters
        ''' and counter lists are all newly built. A Nothing source entry adds Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v5211Device.UserAuth.CTrackInfoCollection) As v5211Device.UserAuth.CTrackInfoCollection

            Dim destList As New v5211Device.UserAuth.CTrackInfoCollection()
            For Each source As v5211Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Pairs, in order, source items flagged Registered or Deleted with destination items from
        ''' intStartIndex on that are flagged Appended or Modified, overwrites each paired
        ''' destination item, and returns the pair count. Example: with start 2 and destination
        ''' flags Appended, Registered, Modified at indices 2 to 4, indices 2 and 4 are recorded.
        ''' Source flags Deleted, Appended, Registered then write source 0 into index 2 and source 2
        ''' into index 4, returning 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v5211Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v5211Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim arrEditList()   As Integer = Nothing
            Dim intEditCount    As Integer = 0
            Dim intCount        As Integer = 0
            With destList
                ' Work is done only when intStartIndex is at or before the last index. With Count 5,
                ' a start of 3 scans indices 3 and 4, and a start of 4 scans index 4.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' The Appended and Modified cases are empty, so they fall through to the
                        ' recording step below; any other flag skips this index.
                        Select Case .Item(i).EditFlag
                            Case v5211Device.Common.CEnumDefine.EEditFlag.Appended
                            Case v5211Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' Grows the array by one slot per match while keeping the earlier entries,
                        ' so it holds exactly intEditCount indices in ascending order.
                        ReDim Preserve arrEditList(intEditCount)
                        arrEditList(intEditCount) = i
                        intEditCount += 1
                    Next
                    If intEditCount > 0 Then
                        ' Each matching source item takes the next recorded slot. Once the
                        ' intEditCount slots are used up, the remaining such items are skipped.
                        For Each source As v5211Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case v5211Device.Common.CEnumDefine.EEditFlag.Registered _
                                     , v5211Device.Common.CEnumDefine.EEditFlag.Registered _
                                     , v5211Device.Common.CEnumDefine.EEditFlag.Deleted

                                    If intCount >= intEditCount Then Exit For
                                    ' dest is an existing item here, so ConvertItem updates it in
                                    ' place and its return value is not needed. The item's
                                    ' EditFlag is also replaced by the mapped source flag.
                                    ConvertItem(source, .Item(arrEditList(intCount)))
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is 0 when the start index is past the end, or when no destination item or no
            ' source item qualifies.
            Return intCount
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns that same object;
        ''' a Nothing source returns Nothing and leaves dest untouched. TrackSetting is always
        ''' replaced with a new object, while TrackCounter is replaced only when the source has one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v5211Device.UserAuth.CTrackInfo _
                                          , ByVal dest As v5211Device.UserAuth.CTrackInfo) As v5211Device.UserAuth.CTrackInfo
            ' 引数チェック
            If source Is Nothing Then
                Return Nothing
            End If

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.CTrackInfo()
            End If

            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest keeps its existing TrackCounter, so an in-place
                ' update from MoveCollection leaves the old counts in place.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New v5211Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0
                        ' TotalCounterList
                        .TotalCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        ' CopyCounterList
                        .CopyCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        ' PrintCounterList
                        .PrintCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New v5211Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                End If

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies a track setting into dest, allocating it when it is Nothing, and returns it.
        ''' source, dest.ColorSend and dest.BoxNumberLimit must all be non-Nothing, because their
        ''' members are accessed directly.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v5211Device.UserAuth.Parameter.CTrackSetting _
                                                  , ByRef dest As v5211Device.UserAuth.Parameter.CTrackSetting) As v5211Device.UserAuth.Parameter.CTrackSetting

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                ' TrackPassword
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' The ColorSend value copied above is overwritten here: it becomes True when
                ' EnableFaxSend2 or EnableScan2 equals "All", and False otherwise. Example:
                ' "BlackOnly" with "All" gives True, while "BlackOnly" with Nothing gives False,
                ' since "All".Equals(Nothing) returns False.
                With source.FunctionLimit

                    ' ColorSend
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
        ''' Copies CounterType and Count into dest, which is created when it is Nothing. Callers
        ''' pass a literal Nothing, so only the return value carries the copy.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v5211Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As v5211Device.UserAuth.Parameter.CTypeCounter) As v5211Device.UserAuth.Parameter.CTypeCounter

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies SizeCode and Count into dest, which is created when it is Nothing, and returns
        ''' it.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v5211Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As v5211Device.UserAuth.Parameter.CSizeCounter) As v5211Device.UserAuth.Parameter.CSizeCounter

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
