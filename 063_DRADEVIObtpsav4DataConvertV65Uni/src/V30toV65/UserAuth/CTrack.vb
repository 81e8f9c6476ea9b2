' Converts user-authentication track records from the V30 object model into the V65 one.
' CreateCollection builds a fresh V65 list from every source item. MoveCollection instead writes
' converted source items into existing destination entries whose edit flag is Modified. Both route
' each record through ConvertItem, which builds the track setting with ConvertTrackSetting and
' rebuilds every counter list through ConvertTypeCounter and ConvertSizeCounter. Each converter
' takes an optional destination: when it is Nothing a new object is created, otherwise the given
' object's fields are overwritten in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter

Namespace V30toV65.UserAuth
    Public Class CTrack
#Region "Create Collection"
        ''' <summary>
        ''' Keeps source order and adds one converted entry per source item; a Nothing source item
        ''' makes ConvertItem return Nothing, which is added as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim destinationList As New CTrackInfoCollection
            Dim item As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            For Each item In sourceList
                destinationList.Add(ConvertItem(item, Nothing))
            Next

            Return destinationList
        End Function
#End Region

#Region "Move Collection"
        ''' <summary>
        ''' Returns how many source items were written into destination entries. Example: destList
        ''' has 5 entries, intStartIndex is 2, and entries 2 and 4 are Modified, so intIdxArray is
        ''' {2, 4}. Source flags Registered, other, Modified, Deleted give this result: Registered
        ''' goes into entry 2, the other item is skipped, Modified goes into entry 4, and the loop
        ''' stops at Deleted. The function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                                   ByRef destList As CTrackInfoCollection, _
                                                   ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intIdxArray() As Integer = Nothing
            Dim intIdxCounter As Integer = 0
            Dim convIndex As Integer = 0

            With destList
                ' Only runs when intStartIndex is at or before the last index. Starting past the
                ' last entry copies nothing and returns 0.
                If intStartIndex <= (.Count - 1) Then
                    ' Gathers, in ascending order, the destination indexes whose flag is Modified.
                    ' These are the only slots that source items may overwrite.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per match, so its length always
                                ' equals intIdxCounter.
                                ReDim Preserve intIdxArray(intIdxCounter)
                                intIdxArray(intIdxCounter) = i
                                intIdxCounter += 1
                            Case Else
                                Continue For
                        End Select
                    Next

                    If intIdxCounter > 0 Then
                        Dim item As v3.DataObjectV30.Device.UserAuth.CTrackInfo
                        ' Source items are paired in order with the collected slots. Only
                        ' Registered, Deleted or Modified items consume a slot, and any other flag
                        ' is skipped without using one.
                        For Each item In sourceList
                            Select Case item.EditFlag
                                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled, so surplus source
                                    ' items are ignored.
                                    If convIndex >= intIdxCounter Then Exit For
                                    ' The return value is discarded because ConvertItem writes
                                    ' into the existing destination object it is given.
                                    ConvertItem(item, .Item(intIdxArray(convIndex)))
                                    convIndex += 1
                            End Select
                        Next
                    End If
                End If

            End With

            Return convIndex
        End Function

#End Region

#Region "Convert Item"
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                                    ByVal dest As CTrackInfo) As CTrackInfo
            ' A Nothing source yields Nothing even when a destination object was supplied, and
            ' that object is left untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CTrackInfo

            Dim i As Integer

            With dest
                ' A new setting object is always built here, so any TrackSetting already on dest
                ' is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' With no source counter, dest.TrackCounter keeps whatever it held before. When a
                ' source counter is present, a new counter replaces it.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'Convert Total Counter List
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i

                        'Convert Copy Counter List
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i

                        'Convert Print Counter List
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i

                        'Convert ScanFaxCounter List
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        'Convert TotalSize List
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If

                ' The V30 edit flag is translated by the shared helper rather than copied, because
                ' the two models use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable it receives the newly
        ''' created object as well as the return value. The source and its nested print, send and
        ''' box-limit objects are dereferenced without checks.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As CTrackSetting) As CTrackSetting
            If dest Is Nothing Then dest = New CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' These blocks write into the sub-objects already held by dest instead of
                ' replacing them.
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

                ' Convert FunctionLimit
                With .FunctionLimit
                    ' Printing maps to three levels. The source allows the modes as follows:
                    ' black-and-white only gives BlackOnly, any case allowing colour gives All,
                    ' and neither gives Off. Example: ColorPrint.IsPrint True and BwPrint.IsPrint
                    ' False takes the third branch and gives All, the same result as both being
                    ' True.
                    If source.ColorPrint.IsPrint() AndAlso source.BwPrint.IsPrint() Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint() Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint() AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' The colour-send flag only picks between All and BlackOnly for fax and scan,
                    ' so these two can never come out as Off.
                    If source.ColorSend.IsSend() Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Init Value for CopyCustomPattern
                With .CopyCustomPattern
                    ' Both custom patterns are disabled whatever the source holds, since nothing
                    ' in the V30 setting is read for them.
                    .IsEnable = False
                End With
                ' Init Value for ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            ' Copies only the counter type and its count; the V65 counter gets no other fields
            ' from the source.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As CSizeCounter) As CSizeCounter
            ' The size code and count are copied as they are, with no mapping between the two
            ' models.
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region
    End Class
End Namespace
