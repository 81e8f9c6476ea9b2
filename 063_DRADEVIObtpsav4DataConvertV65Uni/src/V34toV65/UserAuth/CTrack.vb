' Converts user-auth track records from the V34 data model into the V65 model. CreateCollection
' builds a new V65 collection with one converted item per source item, while MoveCollection
' overwrites existing V65 items in place and returns how many it filled. Both go through
' ConvertItem, which builds the track setting with ConvertTrackSetting and rebuilds each counter
' list with ConvertTypeCounter and ConvertSizeCounter. Function limits and custom patterns have no
' direct V34 value, so they are derived from print and send permissions or set to fixed values.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V34toV65.Common.CCommon

Namespace V34toV65.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Keeps source order and adds exactly one entry per source item, so an empty source gives
        ''' an empty collection. A Nothing source item would be added as Nothing, because
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV65.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV65.Device.UserAuth.CTrackInfoCollection
            Dim sourceItem As DataObjectV34.Device.UserAuth.CTrackInfo

            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Pairs qualifying V34 items with qualifying V65 slots in order and returns the number of
        ''' slots overwritten. Slots are taken only from intStartIndex onward, and no items are
        ''' added or removed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                                   ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                                   ByVal intStartIndex As Integer) As Integer
            Dim iCnt As Integer
            Dim iCnt2 As Integer
            Dim iArray() As Integer = Nothing
            Dim iIdx As Integer = 0
            Dim iRet As Integer = 0
            Dim sourceItem As DataObjectV34.Device.UserAuth.CTrackInfo

            With destList
                ' Nothing is copied and 0 is returned unless intStartIndex is at most .Count - 1.
                If intStartIndex <= .Count - 1 Then
                    ' First pass records the index of each slot flagged Modified or Appended. For
                    ' example, with intStartIndex 1 and four items where only items 1 and 3 carry
                    ' those flags, iArray becomes {1, 3} and iIdx becomes 2.
                    For iCnt = intStartIndex To .Count - 1
                        Select Case .Item(iCnt).EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        ' Grows the array by one element per match, and Preserve keeps the indexes
                        ' already stored.
                        ReDim Preserve iArray(iIdx)
                        iArray(iIdx) = iCnt
                        iIdx += 1
                    Next

                    ' With no qualifying slot, the source list is not enumerated and 0 is
                    ' returned.
                    If iIdx > 0 Then
                        ' Only source items flagged Deleted, Registered or Modified take part, and
                        ' they are consumed in enumeration order.
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                Case Else
                                    Continue For
                            End Select

                            ' Stops once every recorded slot is filled, so extra qualifying source
                            ' items are ignored. If there are fewer source items than slots, the
                            ' remaining slots keep their old contents.
                            If iRet >= iIdx Then
                                Exit For
                            End If
                            ' The return value is discarded because ConvertItem writes through the
                            ' reference to the collection's own item, so the change shows up in
                            ' destList.
                            ConvertItem(sourceItem, .Item(iArray(iRet)))
                            iRet += 1
                        Next
                    End If
                End If

            End With
            Return iRet
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. When dest is given, it is updated in place and
        ''' also returned, so callers can use either the argument or the result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
                                                  ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo) As DataObjectV65.Device.UserAuth.CTrackInfo
            Dim i As Integer

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' Passing Nothing makes ConvertTrackSetting create a new setting object, which
                ' replaces any setting dest already had.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' The counter block is replaced only when the source has one. If it does not, a
                ' reused dest keeps its previous TrackCounter.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is newly created rather than merged, so counters left
                        ' on a reused dest are discarded. Every source counter list must be
                        ' non-Nothing, or its Count access fails.
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The edit flag goes through GetEditFlag rather than a direct assignment, because
                ' the V34 and V65 flags belong to different enum types.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' source and its nested TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
        ''' objects are read without checks, so they must all be present. dest is ByRef, so a newly
        ''' created object is also handed back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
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
                    ' Copy, print-send and print are set to "All" whenever colour printing is
                    ' allowed, "BlackOnly" when only black-and-white printing is allowed, and
                    ' "Off" when neither is. For example, ColorPrint.IsPrint False with
                    ' BwPrint.IsPrint True gives "BlackOnly".
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and scan depend only on ColorSend and are never set to "Off": "All"
                    ' with colour send allowed, otherwise "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Custom patterns are always disabled on conversion, whatever the source contains.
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
        ''' Copies the counter type and count unchanged. dest is ByRef, so a newly created object is
        ''' assigned back to the caller's variable as well as returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count unchanged. As with type counters, a Nothing dest is
        ''' replaced with a new object that the caller receives through both the ByRef argument and
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
