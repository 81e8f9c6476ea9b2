' Migrates track records from V345 to V71 in two modes. CreateCollection converts every source
' item into a fresh object, while MoveCollection writes converted source items over chosen slots
' of a V71 list that already holds entries. Both go through ConvertItem, which rebuilds the track
' setting via ConvertTrackSetting and, when the source has a counter, builds a new counter whose
' lists are filled item by item with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome
' flag is consumed only by ConvertTrackSetting, where it picks which function-limit table applies.
Imports OldUserAuth = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports OldParameter = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports OldCommon = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V345toV71.Common


Namespace V345toV71.UserAuth
    ''' <summary>
    ''' Converts track accounts from the V345 data objects to the V71 ones. Settings and counters
    ''' are copied field by field, and the colour and black-and-white print and send rights are
    ''' mapped to per-function limits.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CollectionÃ±ÂÄÃ£ÂóÂCopy
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As OldUserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
            ' Every source item is converted with no EditFlag filter, so the result has the same
            ' count and order as the source; a Nothing source item adds a Nothing entry, since
            ' ConvertItem returns Nothing for it.
            Dim destList As New CTrackInfoCollection

            For Each item As OldUserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' CollectionÃ±ÂÄÃ£ÂóÂMove
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As OldUserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' intMoveCnt counts source items written and is the return value; setIdx counts the
            ' destination slots collected in moveIdx.
            Dim intMoveCnt As Integer = 0
            Dim setIdx As Integer = 0
            ' Holds destination indexes whose flag is Registered or Modified, in ascending order,
            ' grown by one element with ReDim Preserve per match.
            Dim moveIdx() As Integer = Nothing
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        With .Item(i)
                            Select Case .EditFlag
                                Case CEnumDefine.EEditFlag.Registered,
                                     CEnumDefine.EEditFlag.Modified
                                    ReDim Preserve moveIdx(setIdx)
                                    moveIdx(setIdx) = i
                                    setIdx += 1
                            End Select
                        End With
                    Next i
                    ' Example: with 5 destination items, intStartIndex 2 and items 2 and 4
                    ' Registered, moveIdx is {2, 4}; if the source has three Registered, Appended
                    ' or Modified items, the first two go into slots 2 and 4, the third is dropped
                    ' by the Exit For, and 2 is returned.
                    If setIdx > 0 Then
                        For Each item As OldUserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                ' Source items with any other flag are passed over and do not use
                                ' up a slot.
                                Case OldCommon.CEnumDefine.EEditFlag.Registered, OldCommon.CEnumDefine.EEditFlag.Appended, OldCommon.CEnumDefine.EEditFlag.Modified
                                    If intMoveCnt >= setIdx Then Exit For
                                    ' ConvertItem updates the slot object in place, so its return
                                    ' value is not needed; the slot's EditFlag becomes the
                                    ' source's mapped flag and its TrackSetting is replaced by a
                                    ' new object.
                                    ConvertItem(item, destList(moveIdx(intMoveCnt)), IsMonochrome)
                                    intMoveCnt += 1
                            End Select
                        Next item
                    End If
                End If
            End With
            ' This is the count of items written, from 0 up to setIdx, not an index into destList.
            Return intMoveCnt
        End Function

        ''' <summary>
        ''' ·Ä¨Ã°Ï°áÔáÏ°¿Copy
        ''' </summary>
        ''' <returns>ÒàçÚÆÃ«ØÑÕ¯Ä°üÃÜÄéëôñõÂÈÂÙæÂãÀÂÅÂåü¯ÙùÂÆñ³ÃàÂçÓº±ÄûÄÂÔúµªùßò«ÂüÔúµªã¤µ©çÓÆÂÙÃÂëÂèÃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As OldUserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo
            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' With no dest a new object is created; otherwise the caller's object is updated in
            ' place and returned.
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If


            With dest
                ' Nothing is passed as the target, so a new setting object always replaces the one
                ' dest had.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest keeps its current TrackCounter; otherwise a
                ' new counter replaces it, so old counter lists are never merged with the source
                ' ones.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intIndex As Integer = 0
                        '--- Total
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each list is copied in index order with a new V71 element made per
                        ' source element, so the source and dest lists share no counter objects.
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        '--- Copy
                        .CopyCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        '--- Print
                        .PrintCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        '--- ScanFax
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        '--- Output Size
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                End If

                ' The edit flag goes through CCommon.GetEditFlag because the V345 and V71 flag
                ' enums are different types; the counter-clear request is copied unchanged.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ·Ä¨Ã°Ï°óæð³¤çòáÔáÏ°¿Copy
        ''' </summary>
        ''' <returns>ÒàçÚÆÃ«ØÑÕ¯Ä°üÃÜÄéëôñõÂÈÂÙæÂãÀÂÅÂåü¯ÙùÂÆñ³ÃàÂçÓº±ÄûÄÂÔúµªùßò«ÂüÔúµªã¤µ©çÓÆÂÙÃÂëÂèÃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As OldParameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also receives the new object.
            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'Limit
                With .TotalPrint
                    ' Limit fields are written into the sub-objects dest already holds rather than
                    ' into new ones.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '--- Print
                'BW
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '--- Send
                'Color
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '--- BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '--- Function
                With .FunctionLimit
                    ' Colour model: copy, scan and print follow the two print rights. Colour
                    ' allowed gives All whether or not black and white is allowed, black and white
                    ' alone gives BlackOnly, and neither gives Off. Example: ColorPrint.IsPrint
                    ' False with BwPrint.IsPrint True gives BlackOnly for all three.
                    If Not IsMonochrome Then
                        ' Copy, Print, Scan(Fax to PC), Fax send, PrintSend
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            '(A)ÙæÂãÀÂùßÁ¿¹éÙù¹ÂÚ©ã¤µâÅÂÙæÂãÀÂÉâãÊùßÁ¿¹éÚ©ã¤µâÆøÑÉÂüãðÇÂÆØÂÆÂëÂª³ÙùÂüÊ¥Âñú
                            .EnableCopy2 = "All"

                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"

                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            '(B)ÙæÂãÀÂùßÁ¿¹éÚ©ã¤µâÅÂÙæÂãÀÂÉâãÊùßÁ¿¹éÙù¹ÂÚ©ã¤µâÆøÑÉÂüãðÇÂÆØÂÆÂëÂª³ÙùÂüÊ¥Âñú
                            .EnableCopy2 = "BlackOnly"

                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"

                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            '(C)ÙæÂãÀÂùßÁ¿¹éÙù¹ÂÚ©ã¤µâÅÂÙæÂãÀÂÉâãÊùßÁ¿¹éÚ©ã¤µâÆøÑÉÂüãðÇÂÆØÂÆÂëÂª³ÙùÂüÊ¥Âñú
                            .EnableCopy2 = "All"

                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"

                        Else
                            .EnableCopy2 = "Off"

                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"

                        End If

                        'Fax, PC
                        If source.ColorSend.IsSend = True Then
                            ' Fax send and print send never become Off here: they are All when
                            ' colour sending is allowed and BlackOnly otherwise, whatever the
                            ' print rights are.
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If


                    Else
                        '------------ MONO
                        .EnableCopy2 = "All"
                        ' On a monochrome model copy, print and print send are always All,
                        ' ignoring both print rights.
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        'Fax, PC
                        If source.ColorSend.IsSend = True Then
                            ' Fax send and scan follow the colour-send right alone: All when it is
                            ' allowed, BlackOnly otherwise.
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If
                End With

                '--- Copy
                With .CopyCustomPattern
                    ' Both custom patterns are always disabled, whatever the source holds.
                    .IsEnable = False
                End With

                '--- Scan
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function
        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; because
        ''' dest is ByRef, a Nothing variable from the caller receives the new object too.
        ''' ConvertItem passes Nothing, so each of its calls yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As OldParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            '--- Convert
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ³ëÂëãõàÒÞÙáÕãõàÒÙæÂãÀ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As OldParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of
            ' counter type.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            '--- Convert
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
