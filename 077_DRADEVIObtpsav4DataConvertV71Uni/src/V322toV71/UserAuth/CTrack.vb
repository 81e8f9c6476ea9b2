' Converts V322 user-authentication track records into V71 track records, with an optional
' IsMonochrome switch that changes how the function limits are derived. CreateCollection makes a
' new V71 collection of freshly converted items, while MoveCollection overwrites qualifying
' existing V71 entries in place. Both rely on ConvertItem, which builds the track setting through
' ConvertTrackSetting, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through the imported CCommon.GetEditFlag.
' IsMonochrome is passed from each entry point down to ConvertTrackSetting, which is the only
' place that branches on it.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V322toV71.Common

Namespace V322toV71.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, _
                Optional ByVal IsMonochrome As Boolean = False _
            ) As DataObjectV71.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV71.Device.UserAuth.CTrackInfoCollection()

            For Each sourceItem As CTrackInfo In sourceList
                ' The empty argument leaves dest as Nothing, so every source item gets a new V71
                ' item. A Nothing source item yields Nothing, and that result is passed to Add as
                ' well.
                destList.Add(ConvertItem(sourceItem, , IsMonochrome))
            Next

            Return destList

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer, _
                Optional ByVal IsMonochrome As Boolean = False _
            ) As Integer

            ' intBasePos collects, in ascending order, the dest indexes from intStartIndex on
            ' whose EditFlag is 2 or 4. intDeletedIndex counts them, and intDestIndex is the next
            ' slot to fill.
            Dim intBasePos() As Integer = Nothing
            Dim intDeletedIndex As Integer = 0
            Dim intDestIndex As Integer = 0

            With destList

                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        With .Item(i)
                            ' The match is on raw numeric values, so only flags whose value is
                            ' exactly 2 or 4 mark a reusable slot.
                            Select Case .EditFlag
                                Case 2, 4
                                    ReDim Preserve intBasePos(intDeletedIndex)
                                    intBasePos(intDeletedIndex) = i
                                    intDeletedIndex += 1
                            End Select
                        End With
                    Next

                    If intDeletedIndex > 0 Then
                        For Each sourceItem As CTrackInfo In sourceList
                            With sourceItem
                                ' Only source items whose EditFlag is 0, 1 or 3 are written; any
                                ' other value is skipped without using a slot. Example: slots [3,
                                ' 5] and source flags [1, 2, 0, 3] write the first item into entry
                                ' 3 and the third item into entry 5, then stop and return 2.
                                Select Case .EditFlag
                                    Case 1, 3, 0
                                        ' intDestIndex moves one slot per written item, and writing stops once the
                                        ' recorded slots are used up. The slot's existing object is overwritten in
                                        ' place.
                                        If intDestIndex >= intDeletedIndex Then Exit For
                                        ' ConvertItem takes dest by value but changes the object
                                        ' it refers to, so the entry in destList is updated even
                                        ' though the return value is dropped.
                                        ConvertItem(sourceItem, destList(intBasePos(intDestIndex)), IsMonochrome)
                                        intDestIndex += 1
                                End Select
                            End With
                        Next
                    End If
                End If

            End With

            ' The result counts overwritten slots rather than giving an index. It is 0 when the
            ' start is past the end or when no dest entry qualified.
            Return intDestIndex

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ItemÇÃïœä∑èàóù
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem( _
                ByVal source As CTrackInfo, _
                Optional ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo = Nothing, _
                Optional ByVal IsMonochrome As Boolean = False _
        ) As DataObjectV71.Device.UserAuth.CTrackInfo

            ' A Nothing source converts to Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.CTrackInfo()

            With dest

                ' Omitting dest makes ConvertTrackSetting create a new object, so a reused dest
                ' item always gets a fresh TrackSetting.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, , IsMonochrome)

                ' Without a source counter, dest keeps its current TrackCounter, so an entry
                ' reused by MoveCollection keeps its earlier counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intNum As Integer = 0

                        ' Each of the five counter lists starts empty and is refilled in source
                        ' order. Every source list is read through Count, so none may be Nothing
                        ' when TrackCounter is set.
                        .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intNum = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intNum)))
                        Next

                        .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intNum = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intNum)))
                        Next

                        .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intNum = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intNum)))
                        Next

                        .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intNum = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intNum)))
                        Next

                        .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intNum = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intNum)))
                        Next

                    End With

                End If

                ' Only the edit flag goes through a mapping; IsExecuteCounterClear is copied as it
                ' is.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' TrackSettingê›íËïœä∑èàóù
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting( _
                ByVal source As CTrackSetting, _
                Optional ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting = Nothing, _
                Optional ByVal IsMonochrome As Boolean = False _
        ) As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting

            ' source and its sub-objects are read with no null checks, and the With blocks below
            ' write into sub-objects that dest already holds, so those must be non-null. An
            ' omitted or Nothing dest is created here and, because dest is ByRef, handed back to
            ' the caller's variable.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting()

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

                    '--------------------------------------------------------------------------
                    '------ â¡éZÉçÉbÉNÇ©ÇÁFunctionLimitHandlerÇ÷ï˚ç êèàÉçÉWÉbÉNÇà⁄ê∂ ------
                    '------ â¡éZÉçÉbÉNÇ≈àÏçêèàÉçÉWÉbÉNïœçXéû,                         ------
                    '------ FunctionLimitHandlerÇ‡çáÇÌÇπÇÈÇÃÇì√.                       ------
                    '--------------------------------------------------------------------------
                    If IsMonochrome = False Then
                        ' With IsMonochrome False, copy, scan and print follow the print switches:
                        ' any colour printing gives All, black-and-white printing alone gives
                        ' BlackOnly, and neither gives Off. Fax send and print-send follow
                        ' ColorSend.IsSend. Example: both IsPrint values False with IsSend True
                        ' give Off for copy, scan and print, then All for fax send and print-send.
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else

                        ' With IsMonochrome True, copy, print and print-send are All whatever the
                        ' print switches say, and only ColorSend.IsSend decides fax send and scan,
                        ' as in the V31 converter. Scan and print-send therefore swap groups
                        ' between the two modes.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If

                End With

                ' The custom copy and scan patterns are disabled regardless of the source.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' CounterTypeÇÃï˙ÇËïœä∑èàóù
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter( _
                ByVal source As CTypeCounter, _
                Optional ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter = Nothing _
            ) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

            ' Creates dest when it is omitted or Nothing, then copies the counter type and count;
            ' source must be non-null.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' CounterSizeÇÃï˙ÇËïœä∑èàóù
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter( _
                ByVal source As CSizeCounter, _
                Optional ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter = Nothing _
            ) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter


            ' Follows the same pattern as ConvertTypeCounter, copying the size code and count.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
