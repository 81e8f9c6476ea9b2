' Converts track entries, with their settings and usage counters, from the V4.1 user-auth model to
' V5.3. CreateCollection builds a new collection by converting every source item. MoveCollection
' instead writes converted source items into existing destination entries that are marked as
' edited. Both send each item through ConvertItem, which uses ConvertTrackSetting for the settings
' and ConvertTypeCounter and ConvertSizeCounter for each counter entry. ConvertTrackSetting also
' turns the V4.1 print and send switches into the V5.3 string-valued function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports DtConv41to53 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53
Imports Dt41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports Dt53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V41toV53.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The output has one entry per source item, in source order. Each entry is a newly created
        ''' V5.3 object, because ConvertItem is given Nothing as its destination.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As Dt41.Device.UserAuth.CTrackInfoCollection) As Dt53.Device.UserAuth.CTrackInfoCollection


            Dim destList As New Dt53.Device.UserAuth.CTrackInfoCollection

            For Each itemSource As Dt41.Device.UserAuth.CTrackInfo In sourceList
                ' A Nothing source item makes ConvertItem return Nothing, and that is what Add
                ' receives.
                destList.Add(ConvertItem(itemSource, Nothing))
            Next

            Return destList

        End Function
        ''' <summary>
        ''' Overwrites existing destination entries from intStartIndex onward with converted source
        ''' entries, and returns how many were overwritten. Slots are destination entries flagged
        ''' Modified or Deleted; candidates are source entries flagged Appended, Registered or
        ''' Modified. They pair up in order, so the nth candidate fills the nth slot. Example: 5
        ''' destination entries, start 2, flags Modified, Registered, Deleted at 2 to 4 give slots 2
        ''' and 4. With three candidates, the first fills entry 2, the second fills entry 4, the
        ''' third ends the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As Dt41.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As Dt53.Device.UserAuth.CTrackInfoCollection, _
                                              intStartIndex As Integer) As Integer

            '更新のレコードのindexリスト
            Dim intUpdateIndex As Integer() = Nothing
            'update用indexリスト用添字
            Dim intUpdateIndexCount As Integer = 0
            'エクセプションのindex
            Dim intExceptCount As Integer = 0

            With destList
                ' A start index at or past the end converts nothing, returns 0 and leaves destList
                ' as it is.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case Dt53.Device.Common.CEnumDefine.EEditFlag.Modified _
                             , Dt53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The index array grows by one element per matching slot, so it
                                ' holds exactly intUpdateIndexCount entries.
                                ReDim Preserve intUpdateIndex(intUpdateIndexCount)
                                intUpdateIndex(intUpdateIndexCount) = i
                                intUpdateIndexCount += 1
                        End Select
                    Next
                    ' When no slot was found, the source list is not read at all.
                    If intUpdateIndexCount > 0 Then
                        Dim itemSreceArray As Dt41.Device.UserAuth.CTrackInfo
                        For Each itemSreceArray In sourceList
                            Select Case itemSreceArray.EditFlag
                                Case Dt41.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , Dt41.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , Dt41.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The loop stops once every slot is filled; any remaining
                                    ' candidates are not converted.
                                    If intExceptCount >= intUpdateIndexCount Then Exit For
                                    ' ConvertItem changes the existing destination object in
                                    ' place, including replacing its edit flag with the source's
                                    ' mapped flag. Its return value is not needed because the
                                    ' object is already in the collection.
                                    ConvertItem(itemSreceArray, .Item(intUpdateIndex(intExceptCount)))
                                    intExceptCount += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of entries overwritten, which is never more than the number of
            ' slots found.
            Return intExceptCount

        End Function
        ''' <summary>
        ''' Treck権限情報をコピーする
        ''' </summary>
        ''' <param name="source">設定元Trackクラス</param>
        ''' <param name="dest">設定先Trackクラス</param>
        ''' <returns>設定先Trackクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As Dt41.Device.UserAuth.CTrackInfo, ByVal dest As Dt53.Device.UserAuth.CTrackInfo) As Dt53.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing without touching dest, even when a dest was given.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New Dt53.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' The track setting is always rebuilt as a new object, because Nothing is passed
                ' as its destination. This replaces any setting dest held before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter data, dest keeps whatever counter object it
                ' already had.
                If Not source.TrackCounter Is Nothing Then
                    Dim index As Integer
                    ' A new counter object and new lists are created here, so counters from an
                    ' earlier conversion of dest are discarded rather than merged.
                    .TrackCounter = New Dt53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0

                        .TotalCounterList = New Dt53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New Dt53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New Dt53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New Dt53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New Dt53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If
                ' The flag is mapped rather than assigned directly, because the V4.1 and V5.3
                ' enums are different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' TrackSetting情報をコピーする
        ''' </summary>
        ''' <param name="source">設定元Trackクラス</param>
        ''' <param name="dest">設定先Trackクラス</param>
        ''' <returns>設定先Trackクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As Dt41.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As Dt53.Device.UserAuth.Parameter.CTrackSetting) As Dt53.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef: when it is Nothing, the new object is created here and also passed
            ' back through the argument. Nested members such as TotalPrint are written into rather
            ' than replaced, so the destination keeps its own sub-objects.
            If dest Is Nothing Then
                dest = New Dt53.Device.UserAuth.Parameter.CTrackSetting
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

                    ' The V5.3 copy, print-send and print limits come from the two V4.1 print
                    ' switches. Colour enabled, with or without black-and-white, gives All; only
                    ' black-and-white gives BlackOnly; neither gives Off. For example,
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True yields BlackOnly for all
                    ' three.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan never become Off here: permission for colour send gives
                    ' All, and anything else gives BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                ' Custom patterns are not read from the source and are always switched off.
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
        ''' TypeCounter情報のコピー
        ''' </summary>
        ''' <param name="source">設定元Typeクラス</param>
        ''' <param name="dest">設定先Typeクラス</param>
        ''' <returns>設定先Typeクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As Dt41.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As Dt53.Device.UserAuth.Parameter.CTypeCounter) As Dt53.Device.UserAuth.Parameter.CTypeCounter

            ' Follows the same ByRef create-if-Nothing rule as ConvertTrackSetting; only the
            ' counter type and the count are copied.
            If dest Is Nothing Then
                dest = New Dt53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function
        ''' <summary>
        ''' SizeCounter情報のコピー
        ''' </summary>
        ''' <param name="source">設定元SizeCounterクラス</param>
        ''' <param name="dest">設定先SizeCounterクラス</param>
        ''' <returns>設定先SizeCounterクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As Dt41.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As Dt53.Device.UserAuth.Parameter.CSizeCounter) As Dt53.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the size code and the count. A Nothing dest is created here and handed back
            ' through the ByRef argument.
            If dest Is Nothing Then
                dest = New Dt53.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With


            Return dest

        End Function

    End Class

End Namespace
