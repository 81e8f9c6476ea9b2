' Copies track records from the V53 device data model into V32 objects: the track setting, five
' counter lists, the edit flag and the counter-clear flag. CreateCollection builds a new V32 list
' with one freshly converted item per source item. MoveCollection instead overwrites V32 items
' already in a list, pairing eligible destination positions with eligible source items strictly in
' order. ConvertItem does the per-item work and hands the nested pieces to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter, each of which allocates its destination when given
' Nothing. In the V32 setting, print and colour-send permissions are derived from the V53
' function-limit strings, not copied.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV32.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The result has the same count and order as sourceList; a Nothing entry in the source is
        ''' passed to Add as Nothing, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV32.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV32.Device.UserAuth.CTrackInfoCollection

            For Each source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>Move collection</summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Holds the destList positions that will be overwritten; i counts them and j counts
            ' the source items written into them.
            Dim intIndexes() As Integer = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0

            Dim sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo

            With destList
                ' Scanning happens only when intStartIndex is at most the last index, so a start
                ' past the last index or an empty list leaves i at 0 and nothing is converted.
                If intStartIndex < .Count Then
                    '2008/07/27 target only new and update items
                    For idx As Integer = intStartIndex To .Count - 1
                        ' Only destination items marked Appended or Modified become targets.
                        ' Example: flags [Registered, Modified, Appended, Deleted] with
                        ' intStartIndex 1 give intIndexes {1, 2} and i = 2.
                        Select Case .Item(idx).EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Add index to array
                                ReDim Preserve intIndexes(i)
                                intIndexes(i) = idx
                                i += 1
                        End Select
                    Next
                End If
                '2008/07/27 item count to be modified was changed 0 to zero
                If i > 0 Then
                    '2008/07/27 Call proper item only changed items
                    For Each sourceItem In sourceList
                        ' Source and target are paired by order alone: the j-th source item
                        ' flagged Appended, Modified or Deleted goes into destList(intIndexes(j));
                        ' source items with other flags are skipped without using up a target.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'Convert when have index to convert 
                                If j >= i Then Exit For
                                ' The existing V32 object is updated in place, so the returned
                                ' reference is not needed.
                                ConvertItem(sourceItem, .Item(intIndexes(j)))
                                j += 1
                        End Select
                    Next
                End If
            End With '2007/06/06
            ' Count of overwritten items, the smaller of the target count and the eligible source
            ' count; with 2 targets and 3 eligible source items it returns 2, and with no targets
            ' it returns 0.
            Return j    'Return updated count

        End Function

        ''' <summary>Convert Item</summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV32.Device.UserAuth.CTrackInfo) As DataObjectV32.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV32.Device.UserAuth.CTrackInfo
            With dest
                '1. TrackSetting(CTrackSetting)            設定情報

                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                '2. TrackCounter(CTrackCounter)            カウンタ情報
                If Not source.TrackCounter Is Nothing Then
                    ' The counter object is rebuilt on every call, so counters already on a reused
                    ' dest are replaced, not merged; when the source has no TrackCounter, dest
                    ' keeps whatever it had.
                    .TrackCounter = New DataObjectV32.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'The Counter is not limited.
                        Dim idx As Integer = 0
                        ' Each of the five lists is recreated and filled in source order; every
                        ' source list is read through Count, so it must be non-null.
                        .TotalCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                        For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters carry a SizeCode instead of a CounterType, hence the
                            ' separate converter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
                        Next

                    End With
                End If
                '2010/03/08 One set only the EDIT_FLAG(NO_EDIT) for this device when merging the settings.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)     '2006/09/20

                '2007.02.21
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' Returns the supplied dest when one was given, otherwise the object created above.
            Return dest
        End Function

        ''' <summary>
        ''' ConvertItem always passes Nothing, so a new setting is built there. The nested
        ''' TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects of dest are
        ''' written through With, so they must already exist on the V32 object; source and its
        ''' nested parts must be non-null too.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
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
                    ' This IsPrint, like ColorPrint.IsPrint and ColorSend.IsSend, is overwritten
                    ' further down by the function-limit mapping, so the source flag never
                    ' survives.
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
                With .BoxNumberLimit    '2006/09/20
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn    '2006/09/27
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '2009.12.15 V2->V1
                With source.FunctionLimit
                    ' Print permissions come from three V53 strings in priority order. If any of
                    ' copy, print-send or print is All, colour and black are both on; otherwise,
                    ' if any is BlackOnly, only black is on; otherwise both are off. Example:
                    ' EnableCopy2 BlackOnly with EnablePrint2 All takes the first branch, so both
                    ' become True. String.Equals compares exactly, and a Nothing value matches
                    ' neither word.
                    If _
                        ("All".Equals(.EnableCopy2) OrElse _
                         "All".Equals(.EnablePrintSend2)) OrElse _
                         "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True  'ON
                        dest.BwPrint.IsPrint = True
                    ElseIf _
                        ("BlackOnly".Equals(.EnableCopy2) OrElse _
                         "BlackOnly".Equals(.EnablePrintSend2)) OrElse _
                         "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False 'OFF
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False 'OFF
                        dest.BwPrint.IsPrint = False
                    End If

                    'Color Sending from Rusk is enabled when either FaxSend or Scan function are enabled.
                    If _
                        ("All".Equals(.EnableFaxSend2) OrElse _
                         "All".Equals(.EnableScan2)) Then
                        ' Colour sending is on only when fax send or scan is exactly All;
                        ' BlackOnly for either leaves it off.
                        dest.ColorSend.IsSend = True    'ON
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, a caller variable passed as
        ''' Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for a size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
