' Converts user-tracking records from the V40 data objects to their V62 counterparts.
' CreateCollection builds a new V62 collection, while MoveCollection writes converted values into
' items a V62 collection already holds. Both send each record through ConvertItem, which hands the
' settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Every converter is shared and keeps no state: given Nothing as the
' destination it creates one, and otherwise it overwrites the object it was given.
Namespace V40toV62.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Converts every source item in order, whatever its edit flag, into a newly created V62
        ''' object. A Nothing item comes back from ConvertItem as Nothing and is still added, so the
        ''' output always has the same count as the source.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection()

            For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList

                dest.Add(ConvertItem(itemSource, Nothing))

            Next

            Return dest

        End Function

        ''' <summary>
        ''' Pairs, in order, the changed source items with the destination slots from intStartIndex
        ''' onward whose flag is Appended or Modified, and returns how many were written. Example:
        ''' five destination items, start 2, flags at 2, 3 and 4 are Appended, another flag,
        ''' Modified, so the slots are {2, 4}. With three flagged source items, the first two fill
        ''' slots 2 and 4 and the third is dropped, giving a return of 2. The destination items are
        ''' changed in place and destList itself is never reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim intTargetIndex As Integer
            Dim intTargetCount As Integer = 0
            ' Holds the destination indexes chosen as write targets. It grows by one element per
            ' match through ReDim Preserve.
            Dim arySetCount() As Integer = Nothing
            Dim intSourceCount As Integer = 0

            ' A start index past the last element, or an empty destination, skips all work and
            ' returns 0.
            If intStartIndex <= destList.Count - 1 Then

                For intTargetIndex = intStartIndex To destList.Count - 1
                    Select Case destList(intTargetIndex).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arySetCount(intTargetCount)
                            arySetCount(intTargetCount) = intTargetIndex
                            intTargetCount = intTargetCount + 1
                        Case Else
                            Continue For
                    End Select
                Next

                If intTargetCount > 0 Then

                    For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                        Select Case itemSource.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot is filled, so extra changed
                                ' source items are ignored.
                                If intSourceCount >= intTargetCount Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value is not needed. Its EditFlag is also overwritten
                                ' from the source flag.
                                ConvertItem(itemSource, destList(arySetCount(intSourceCount)))
                                intSourceCount = intSourceCount + 1

                        End Select
                    Next
                End If
            End If

            Return intSourceCount

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. It fills dest if one is given, and otherwise
        ''' creates a new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo()
            End If

            With dest

                ' Passing Nothing makes ConvertTrackSetting build a fresh settings object, so any
                ' settings the destination held are replaced, not reused. The source TrackSetting
                ' is read field by field, so it must be present.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, the destination keeps whatever TrackCounter it
                ' already had.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCount As Integer = 0
                        ' Each counter list is replaced with a new collection that has the source
                        ' entries converted one by one in the same order.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next

                    End With
                End If

                ' The V40 flag value is translated into the V62 enum through the shared common
                ' helper.
                .EditFlag = V40toV62.Common.CCommon.GetEditFlag( _
                       source.EditFlag)
                ' Copies the counter-clear request as is.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V40 settings fields into dest. It writes into the nested objects dest already
        ''' exposes, such as TotalPrint and BwPrint, and never creates them itself. Because dest is
        ''' ByRef, an instance created here is visible to the caller as well as returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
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
                ' The V62 function limits have no direct V40 field and are derived from the two
                ' print permissions. Copy, print-send and print always get the same value.
                With .FunctionLimit
                    'Copy
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    'Scan-Fax
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'CustomPattern
                With .CopyCustomPattern
                    ' The custom patterns are not read from the source, and both are always
                    ' disabled.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count. The same object is both returned and assigned back
        ''' through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the size code and count, creating the destination when Nothing is passed.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
