' Converts user-authentication track records, meaning each track's settings and its usage
' counters, from the V401 data objects into the V54 ones. CreateCollection builds a new
' destination list by passing each source item to ConvertItem with no target, so every item
' becomes a fresh V54 object. MoveCollection instead overwrites existing destination entries in
' place. It pairs the pending destination slots, in order, with the source entries that qualify.
' ConvertItem hands the settings to ConvertTrackSetting and rebuilds each counter list through
' ConvertTypeCounter and ConvertSizeCounter.
Namespace V401toV54.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Source order is kept, and each source item adds one entry. A Nothing item makes
        ''' ConvertItem return Nothing, and that Nothing is what gets passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim stcSource As DataObjectV401.Device.UserAuth.CTrackInfo

            For Each stcSource In sourceList
                destList.Add(ConvertItem(stcSource, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. The entries are changed in place
        ''' through destWork, which refers to the same collection as destList.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim n As Integer, nLoop As Integer
            ' Holds the destination indices to fill and grows by one element per match through
            ' ReDim Preserve. It stays Nothing when no entry matches, and nLoop then remains 0.
            Dim ary() As Integer = Nothing

            nLoop = 0

            Dim nRel As Integer = 0
            Dim stcSource As DataObjectV401.Device.UserAuth.CTrackInfo
            Dim destWork As DataObjectV54.Device.UserAuth.CTrackInfoCollection = destList

            ' Nothing is converted and 0 is returned unless intStartIndex is at or below the last index.
            ' For example, with 5 entries a start index of 5 or more skips all work.
            If intStartIndex <= destWork.Count - 1 Then
                For n = intStartIndex To destWork.Count - 1
                    ' Only Appended or Modified slots are collected. For example, with flags
                    ' Modified, Appended, another flag and Modified at indices 0 to 3 and a start
                    ' index of 1, ary becomes {1, 3} and nLoop is 2.
                    Select Case destWork.Item(n).EditFlag
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve ary(nLoop)
                            ary(nLoop) = n
                            nLoop = nLoop + 1
                        Case Else
                    End Select
                Next

                ' The k-th qualifying source item fills slot ary(k). Extra source items are
                ' ignored once nLoop slots are filled. If fewer source items qualify, the leftover
                ' slots keep their old contents and the result is below nLoop.
                If nLoop > 0 Then
                    For Each stcSource In sourceList
                        Select Case stcSource.EditFlag
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                If nRel >= nLoop Then Exit For
                                ' The return value is discarded because ConvertItem writes
                                ' straight into the existing destination object.
                                ConvertItem(stcSource, destWork.Item(ary(nRel)))
                                nRel = nRel + 1
                            Case Else
                        End Select
                    Next
                End If
            End If
            ' This drops only the local reference. The converted entries stay in the caller's
            ' collection.
            destWork = Nothing

            Return nRel
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest. When an existing dest is
        ''' reused and the source has no TrackCounter, dest keeps whatever TrackCounter it already
        ''' had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV54.Device.UserAuth.CTrackInfo) As DataObjectV54.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.CTrackInfo

            Dim n As Integer

            With dest
                ' Passing Nothing makes ConvertTrackSetting create a new settings object every
                ' time, so any settings object dest already held is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'Total Counter List
                        n = 0
                        ' Each counter list is recreated instead of added to, so reusing dest
                        ' never piles counters from earlier conversions onto one another. Item
                        ' order follows the source list.
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(n), Nothing))
                        Next
                        'Copy Counter List
                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(n), Nothing))
                        Next
                        'Print Counter List
                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(n), Nothing))
                        Next
                        'ScanFax Counter List
                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(n), Nothing))
                        Next
                        'Total Size Counter List
                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For n = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(n), Nothing))
                        Next
                    End With
                End If
                ' The two versions declare separate EditFlag enums, so the value is translated by
                ' GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Source and its nested parts (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit)
        ''' are read without checks, so none may be Nothing. Dest's nested objects must already
        ''' exist. Because dest is ByRef, a caller passing a Nothing variable gets the new object
        ''' back in it.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CTrackSetting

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
                    ' Copy, print-send and print are derived together. They are "All" whenever
                    ' colour printing is allowed, whatever the black-and-white setting, and
                    ' "BlackOnly" when only black-and-white is allowed. They are "Off" when
                    ' neither is allowed. For example, ColorPrint.IsPrint False with
                    ' BwPrint.IsPrint True yields "BlackOnly" for all three.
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

                    ' Fax send and scan never become "Off". A source that disallows colour sending
                    ' still gets "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'Custom Pattern
                'Copy Custom Pattern
                With .CopyCustomPattern
                    ' No source value feeds the custom patterns, so both are always disabled after
                    ' conversion.
                    .IsEnable = False
                End With
                'Scan Custom Pattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count unchanged. A Nothing dest is replaced by a new object,
        ''' which also reaches the caller through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count unchanged, creating the destination when Nothing is
        ''' passed, just as ConvertTypeCounter does.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
