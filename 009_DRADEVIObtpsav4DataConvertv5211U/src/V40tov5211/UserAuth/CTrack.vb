' Converts V40 track records, with their counters and track settings, into V5211 objects.
' CreateCollection builds a fresh V5211 collection by running ConvertItem over every source entry.
' MoveCollection instead writes qualifying V40 entries into existing V5211 slots marked Appended
' or OnError, starting at a given index. ConvertItem delegates the setting to ConvertTrackSetting
' and each counter to ConvertTypeCounter or ConvertSizeCounter, building new counter collections
' each time.
Imports dest = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports source = DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V40tov5211.UserAuth
    Public Class CTrack
        ''' <summary>コレクションの変換を行う。</summary>
        ''' <param name="sourceList">CTrackInfoCollection</param>
        Public Shared Function CreateCollection(ByVal sourceList As source.Device.UserAuth.CTrackInfoCollection) As dest.Device.UserAuth.CTrackInfoCollection

            ' The result does not depend on any existing V5211 list, and entries keep source
            ' order.
            Dim destList As New dest.Device.UserAuth.CTrackInfoCollection

            For Each source As source.Device.UserAuth.CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source entry, so such an entry is
                ' added as Nothing rather than skipped.
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Returns how many slots were overwritten. Items of destList are updated in place, and
        ''' nothing is added to or removed from the list. Example: with five items, intStartIndex 2,
        ''' items 2 and 4 Appended, and three Registered source entries, the first two source
        ''' entries go into items 2 and 4, the third is skipped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As source.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As dest.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intCount As Integer = 0
            ' Indexes of the writable slots, grown one element at a time with ReDim Preserve;
            ' stays Nothing when no slot qualifies.
            Dim arytargetIndex() As Integer = Nothing
            Dim intsourceIndex As Integer = 0

            With destList
                ' When intStartIndex is past the last index, nothing is scanned and 0 is
                ' returned.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To (.Count - 1)
                        ' Only Appended and OnError slots are writable; every other item is left
                        ' untouched.
                        Select Case .Item(i).EditFlag
                            Case dest.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 dest.Device.Common.CEnumDefine.EEditFlag.OnError

                                ReDim Preserve arytargetIndex(intCount)

                                arytargetIndex(intCount) = i
                                intCount += 1

                            Case Else
                                Continue For
                        End Select
                    Next

                    ' With no writable slot, the source list is not walked at all and 0 is
                    ' returned.
                    If intCount > 0 Then
                        For Each source As source.Device.UserAuth.CTrackInfo In sourceList
                            ' Only source entries flagged Registered or Deleted are moved. Other
                            ' entries are passed over without using a slot, and slots are filled
                            ' in source order.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Once the collected slots are used up, the remaining
                                    ' matching source entries are skipped.
                                    If intsourceIndex >= intCount Then Exit For
                                    ' ConvertItem writes into the existing slot object. Its
                                    ' TrackSetting is replaced, its TrackCounter is replaced only
                                    ' when the source has one, and its edit flag becomes the
                                    ' converted source flag.
                                    ConvertItem(source, .Item(arytargetIndex(intsourceIndex)))
                                    intsourceIndex += 1

                            End Select

                        Next
                    End If
                End If
            End With

            Return intsourceIndex

        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source. Because dest is ByVal, a newly created object is
        ''' only returned, not handed back through the argument. When dest is given, its fields are
        ''' overwritten in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As source.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As dest.Device.UserAuth.CTrackInfo) As dest.Device.UserAuth.CTrackInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New dest.Device.UserAuth.CTrackInfo

            Dim cnt As Integer

            With dest
                ' A new setting object is created every time, replacing any setting dest already
                ' held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is not touched, so a reused
                ' dest keeps its previous counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New dest.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        cnt = 0
                        ' Each counter list is rebuilt from scratch, so counters are replaced
                        ' rather than merged. Every source counter list must be non-Nothing.
                        .TotalCounterList = New dest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(cnt), _
                                                                     Nothing))
                        Next

                        .CopyCounterList = New dest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(cnt), _
                                                                    Nothing))
                        Next

                        .PrintCounterList = New dest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(cnt), _
                                                                     Nothing))
                        Next

                        .ScanFaxCounterList = New dest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(cnt), _
                                                                       Nothing))
                        Next

                        .TotalSizeCounterList = New dest.Device.UserAuth.Parameter.CSizeCounterCollection
                        For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(cnt), _
                                                                         Nothing))
                        Next

                    End With

                End If

                ' The edit flag is set last and comes only from the source, so a reused Appended
                ' or OnError slot takes on the source's flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies identity, password, colour-send and box-limit fields directly, then derives the
        ''' function limits. Creates dest when it is Nothing, and the caller sees it through ByRef.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As source.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As dest.Device.UserAuth.Parameter.CTrackSetting) As dest.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then dest = New dest.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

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

                    ' Colour printing, alone or together with black-and-white, gives All;
                    ' black-and-white alone gives BlackOnly; neither gives Off. Copy always gets
                    ' the same value as print, so ColorPrint False with BwPrint True yields
                    ' BlackOnly for both.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax and scan are never Off here: the colour-send switch alone chooses All or
                    ' BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Custom patterns are always disabled, whatever the source held.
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
        ''' Creates dest when it is Nothing, visible to the caller through ByRef, then copies
        ''' counter type and count.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As source.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As dest.Device.UserAuth.Parameter.CTypeCounter) As dest.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New dest.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for counters keyed by SizeCode.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As source.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As dest.Device.UserAuth.Parameter.CSizeCounter) As dest.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New dest.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function


    End Class
End Namespace
