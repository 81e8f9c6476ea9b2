' Converts user-authentication track records, each a track setting plus optional usage counters,
' from the V30 data objects into the V612 data objects. CreateCollection builds a new destination
' list by passing each source item through ConvertItem. MoveCollection instead overwrites existing
' destination items in place, pairing selected source items with eligible destination slots in
' order. ConvertItem hands the setting to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Each converter fills the destination it is given, or
' creates one when given Nothing.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V30toV612.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' Produces one destination item per source item, in source order. A Nothing entry in the
        ''' source list adds Nothing, because ConvertItem returns Nothing for a null source.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh object.
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Copy from source to collection.
        ''' </summary>
        ''' <returns>Number of item copy be successfully</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intNumber As Integer
            ' Positions in destList that may be overwritten, grown one slot at a time. It stays
            ' Nothing when no slot qualifies.
            Dim arrIndex() As Integer = Nothing

            intNumber = 0
            ' Counts converted source items and is also the cursor into arrIndex, so it is the
            ' value returned.
            Dim j As Integer = 0

            With destList
                ' Nothing is copied unless at least one destination item lies at or after
                ' intStartIndex.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only Appended or Modified destination items become slots. Example:
                        ' intStartIndex 1 and destination flags [Modified, Registered, Appended,
                        ' Modified] give arrIndex {2, 3} and intNumber 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arrIndex(intNumber)
                                arrIndex(intNumber) = i
                                intNumber += 1
                        End Select
                    Next i

                    If intNumber > 0 Then
                        For Each sourceItem As DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                            ' Stops once every recorded slot is filled; further source items are
                            ' ignored.
                            If j >= intNumber Then Exit For
                            Select Case sourceItem.EditFlag
                                ' Source items with any other flag are skipped without using a
                                ' slot. Continuing the example with source flags [Registered, X,
                                ' Modified], where X is none of the three, the first item fills
                                ' destList(2), X is skipped, the third fills destList(3), and 2 is
                                ' returned.
                                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' ConvertItem writes into the existing destination object, so
                                    ' its return value is not needed. The item's EditFlag is also
                                    ' recomputed from the source.
                                    ConvertItem(sourceItem, destList(arrIndex(j)))
                                    j += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Never exceeds the number of eligible slots. It is 0 when intStartIndex is past the
            ' end or no slot is Appended or Modified.
            Return j
        End Function

        ''' <summary>
        ''' Fills dest when one is given, otherwise a new object. A Nothing source returns Nothing
        ''' and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo) As DataObjectV612.Device.UserAuth.CTrackInfo
            Dim i As Integer

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed here, so the setting is always rebuilt as a new object and
                ' replaces whatever dest held. ConvertTrackSetting reads source.TrackSetting
                ' without a null check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is left as it was. In
                ' MoveCollection an overwritten item therefore keeps its old counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each counter list is recreated and filled entry by entry in source
                        ' order. The converters create new counter objects, so the lists do not
                        ' share entries with the source.
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If


                ' The V30 edit flag is mapped to the V612 enumeration through GetEditFlag rather
                ' than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies identity, password and limit fields one by one. The nested groups such as
        ''' TotalPrint and FunctionLimit are reached through With blocks, so they must already exist
        ''' on both dest and source. Being ByRef, a newly created dest is also passed back to the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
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
                    ' The three copy and print permissions come from the two print flags. Colour
                    ' allowed gives "All" whatever the black-and-white flag is, black-and-white
                    ' alone gives "BlackOnly", and neither gives "Off". Example:
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True set all three to
                    ' "BlackOnly".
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

                    ' Fax send and scan never become "Off". They follow ColorSend.IsSend alone:
                    ' "All" when it is true, otherwise "BlackOnly".
                    If source.ColorSend.IsSend Then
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
        ''' Copies the counter type and count. Given Nothing, it creates the destination and hands
        ''' it back through the ByRef argument as well as the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count. It follows the same create-or-fill rule as
        ''' ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
