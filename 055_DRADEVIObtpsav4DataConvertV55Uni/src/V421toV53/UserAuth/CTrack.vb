' Converts user-auth tracking records from the V421 data model into the V53 model.
' CreateCollection builds a new V53 collection by passing each source item to ConvertItem with no
' destination. MoveCollection instead writes converted data into existing V53 entries that are
' flagged Appended or Modified. ConvertItem rebuilds the track setting through ConvertTrackSetting
' and each counter list through ConvertTypeCounter and ConvertSizeCounter, then maps the edit
' flag. ConvertTrackSetting derives the V53 function-limit strings from the V421 print and send
' flags, using a separate rule set for monochrome devices.
Option Strict On
Option Explicit On

Namespace V421toV53.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' The result has one entry per source item, in source order. A Nothing source item adds a
        ''' Nothing entry, because ConvertItem returns Nothing for it, and an empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim oResultList = New DataObjectV53.Device.UserAuth.CTrackInfoCollection
            For Each oItem As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V53 item.
                oResultList.Add(ConvertItem(oItem, Nothing, IsMonochrome))
            Next oItem
            Return oResultList
        End Function

        ''' <summary>
        ''' Overwrites existing destList entries in place and returns how many were updated. Nothing
        ''' happens, and 0 is returned, unless intStartIndex is at or below Count - 1. For example,
        ''' with Count 5 the start index must be 4 or less.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer, IsMonochrome As Boolean) As Integer
            Dim intIndex As Integer
            Dim iListFlagCount As Integer
            Dim intIndexList() As Integer = Nothing
            iListFlagCount = 0
            Dim intModifyIndex As Integer = 0

            With destList
                If intStartIndex <= .Count - 1 Then
                    ' Collects, in ascending order, the indexes from intStartIndex onward whose
                    ' entry is Appended or Modified; only these slots are overwritten. Example:
                    ' with start 2 and flags Modified, Registered, Appended, Modified at indexes 2
                    ' to 5, intIndexList becomes {2, 4, 5} and iListFlagCount is 3.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each matching entry, so its
                                ' length always equals iListFlagCount.
                                ReDim Preserve intIndexList(iListFlagCount)
                                intIndexList(iListFlagCount) = intIndex
                                iListFlagCount += 1
                        End Select
                    Next intIndex
                    If iListFlagCount > 0 Then
                        For Each item As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                ' Source items flagged Appended, Registered or Modified are paired
                                ' in order with the collected slots, and other source items are
                                ' skipped. In the example, the first three qualifying source items
                                ' go to indexes 2, 4 and 5.
                                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled, so any further
                                    ' qualifying source items are ignored.
                                    If intModifyIndex >= iListFlagCount Then Exit For
                                    ' Passing the existing entry makes ConvertItem update that
                                    ' object in place, which is why the return value can be
                                    ' discarded.
                                    ConvertItem(item, .Item(intIndexList(intModifyIndex)), IsMonochrome)
                                    intModifyIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is at most iListFlagCount. It is smaller when the source has fewer qualifying
            ' items than there are flagged slots.
            Return intModifyIndex
        End Function

        ''' <summary>
        ''' dest is passed ByVal, so a new object created here reaches the caller only through the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CTrackInfo
            End If

            Dim intIndex As Integer
            With dest
                ' The track setting is always built as a new object, even when dest already holds
                ' one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
                ' had, and a freshly created dest keeps its default.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIndex = 0

                        ' Each counter list is replaced by a new collection, so entries already in
                        ' a reused dest never survive alongside the converted ones.
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count() - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next intIndex

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count() - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next intIndex

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count() - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next intIndex

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count() - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next intIndex

                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count() - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next intIndex

                    End With
                End If

                ' The V421 edit flag is translated by Common.CCommon.GetEditFlag rather than
                ' copied, because the two models use different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable, that variable receives the
        ''' new object. The sub-objects of both source and dest, such as TotalPrint and
        ''' FunctionLimit, must already exist, because they are dereferenced without a check.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BWPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    ' On a colour device, copy, scan and print follow the two print flags. When
                    ' colour printing is allowed they get All, when only black-and-white printing
                    ' is allowed they get BlackOnly, and when neither is allowed they get Off.
                    If IsMonochrome = False Then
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

                        ' Both send settings depend only on ColorSend, never on the print flags.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print send are always All
                        ' whatever the source print flags. Scan is grouped with fax send under the
                        ' ColorSend flag instead.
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

                'CopyCustomPattern
                With .CopyCustomPattern
                    ' Custom patterns are always disabled, because the V421 source gives no values
                    ' to carry over.
                    .IsEnable = False
                End With

                'ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. When the caller's dest variable is Nothing, it
        ''' receives a new object because the parameter is ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Mirrors ConvertTypeCounter for size-based counters, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
