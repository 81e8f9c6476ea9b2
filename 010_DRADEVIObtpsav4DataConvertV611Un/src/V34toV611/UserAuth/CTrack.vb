' Converts user-authentication track records, each a track setting plus usage counters, from the
' V34 data object model into the V611 model. CreateCollection builds a new V611 collection from
' every source item, while MoveCollection writes source data over existing destination items that
' are flagged Modified or Deleted. Both paths go through ConvertItem, which hands the nested parts
' to ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Edit flags are translated by
' the shared CCommon.GetEditFlag helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV34


Namespace V34toV611.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Converts each source item in order with no destination, so every entry is a new V611 object.
    ''' An empty source gives an empty collection, and a Nothing source item adds a Nothing entry.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection

        Dim items As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo In sourceList
            items.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return items

    End Function


    ''' <summary>
    ''' Works in two passes. The first pass records the indices of destination items, from
    ''' intStartIndex onward, that are flagged Modified or Deleted. The second pass writes each
    ''' qualifying source item over the next recorded slot. Example: a destList of 5 items, a start
    ''' index of 2, and Modified at 2, another flag at 3 and Deleted at 4 saves slots {2,4}. With
    ''' three qualifying source items, the first two go to slots 2 and 4, the third ends the loop,
    ''' and the function returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim intIndex As Integer

        Dim intSavedCount As Integer
        ' Stays Nothing until the first match, then grows by one element per matching index.
        Dim intSavedIndexList() As Integer = Nothing
        intSavedCount = 0


        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo

        With destList

            ' A start index past the last destination item skips all work, so the function returns
            ' 0.
            If intStartIndex <= .Count - 1 Then

                For i = intStartIndex To .Count - 1

                    Select Case .Item(i).EditFlag

                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted


                            ReDim Preserve intSavedIndexList(intSavedCount)
                            intSavedIndexList(intSavedCount) = i
                            intSavedCount = intSavedCount + 1

                    End Select

                Next i

                ' With no slots to fill, intIndex stays 0 and becomes the return value.
                If intSavedCount > 0 Then

                    intIndex = 0

                    For Each sourceItem In sourceList

                        Select Case sourceItem.EditFlag

                            ' Source items with any other flag are skipped and use up no slot.
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Once every saved slot is filled, the remaining source items are
                                ' left unconverted.
                                If intIndex >= intSavedCount Then Exit For
                                ' Passing the existing item makes ConvertItem update it in place,
                                ' so the return value is not needed.
                                ConvertItem(sourceItem, .Item(intSavedIndexList(intIndex)))

                                intIndex = intIndex + 1

                        End Select

                    Next

                End If

            End If

        End With

        ' The number of destination items overwritten, which is at most intSavedCount.
        Return intIndex

    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing. Otherwise the supplied dest is reused, or a new one is
    ''' created when none is given. TrackSetting is always replaced by a freshly converted object.
    ''' TrackCounter is rebuilt only when the source has one; otherwise any counter already on dest
    ''' is kept.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo
        End If

        Dim i As Integer

        With dest

            ' Passing Nothing forces a new setting object, and ConvertTrackSetting reads
            ' source.TrackSetting without checking it, so the source must have one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each counter list starts as a new collection and is filled element by
                    ' element, so the source counters keep their order.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' The V34 edit flag is mapped to its V611 equivalent, which is what MoveCollection's
            ' callers later test.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V34toV611.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function


    ''' <summary>
    ''' Because dest is ByRef, a setting created here is also stored in the caller's variable. Plain
    ''' fields are copied directly. Nested parts such as TotalPrint and FunctionLimit are written
    ''' into the sub-objects dest already holds; none are created here.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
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

            ' The V611 copy, print-send and print permissions come from the two V34 print flags.
            ' Colour printing alone, or both flags, gives "All"; only black-and-white gives
            ' "BlackOnly"; neither gives "Off". Example: ColorPrint.IsPrint True with
            ' BwPrint.IsPrint False sets all three to "All".
            With .FunctionLimit

                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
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

                ' Fax-send and scan follow ColorSend only: "All" when colour sending is allowed,
                ' otherwise "BlackOnly". They are never set to "Off".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With

            ' Custom copy and scan patterns are always disabled, since no V34 value is read for
            ' them.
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
    ''' Copies the counter type and count into dest, creating it when Nothing; being ByRef, a new
    ''' object also reaches the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest

    End Function


    ''' <summary>
    ''' Copies the size code and count in the same way as ConvertTypeCounter; dest is created when
    ''' Nothing and is ByRef, so the caller's variable receives any new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest

    End Function

End Class
End Namespace
