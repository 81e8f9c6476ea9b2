' Converts user-auth tracking records from the V53 data objects into the V32 data objects, either
' by building a new V32 collection or by writing over existing V32 entries. CreateCollection and
' MoveCollection both hand each record to ConvertItem, which builds nested parts through
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. MoveCollection pairs edited
' source records with edited destination slots by position, so the order of both lists decides
' which record lands where. Edit flags are translated between the two enum sets by
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V32Def = DRADEVIO.bt.psa.v3.DataObjectV32.Definition
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.Common

Namespace V53toV32.UserAuth

    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As V32UserAuth.CTrackInfoCollection
            Dim destList As New V32UserAuth.CTrackInfoCollection

            For Each item As CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem allocate a fresh V32 object, so the result
                ' keeps source order; a Nothing source item yields Nothing from ConvertItem, and
                ' that is what gets added.
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Writes edited V53 records into already existing V32 entries and returns how many entries
        ''' were overwritten. destList is never reassigned, only its items are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                              ByRef destList As V32UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intDestEditIndex() As Integer = Nothing
            Dim intDestEditCount As Integer = 0
            Dim intSourceModIndex As Integer = 0
            With destList
                ' Returns 0 with no changes when intStartIndex is past the last index of
                ' destList.
                If intStartIndex <= .Count - 1 Then
                    ' Collects, from intStartIndex onward, the indices of entries flagged Modified
                    ' or Deleted. For example, flags Modified, unchanged, Deleted at indices 2, 3
                    ' and 4 with a start of 2 give slots {2, 4} and a count of 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V32Common.CEnumDefine.EEditFlag.Modified _
                                , V32Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per match, and intDestEditCount serves both as
                        ' the next free position and as the final count.
                        ReDim Preserve intDestEditIndex(intDestEditCount)
                        intDestEditIndex(intDestEditCount) = i
                        intDestEditCount += 1
                    Next

                    If intDestEditCount > 0 Then
                        ' The n-th source record flagged Appended, Modified or Deleted goes into
                        ' the n-th collected slot. Unflagged source records are skipped without
                        ' using a slot.
                        For Each Item As CTrackInfo In sourceList
                            Select Case Item.EditFlag
                                Case V53Common.CEnumDefine.EEditFlag.Appended, V53Common.CEnumDefine.EEditFlag.Modified, V53Common.CEnumDefine.EEditFlag.Deleted
                                    ' Edited source records beyond the available slots are
                                    ' dropped. For example, three edited records and two slots
                                    ' write only the first two.
                                    If intSourceModIndex >= intDestEditCount Then Exit For
                                    ' The existing destination object is passed in and changed in
                                    ' place, so the returned reference is not needed.
                                    ConvertItem(Item, .Item(intDestEditIndex(intSourceModIndex)))

                                    intSourceModIndex += 1
                            End Select

                        Next
                    End If
                End If
            End With

            ' This equals the number of slots written: 0 when the start index is past the end or
            ' no slot is flagged.
            Return (intSourceModIndex)
        End Function

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves any given dest untouched. Otherwise dest is
        ''' filled in place, or created when Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As V32UserAuth.CTrackInfo) As V32UserAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V32UserAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing means TrackSetting is always replaced by a new object rather
                ' than updating the one dest already holds.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the TrackCounter already on dest is kept.
                ' Otherwise a new counter is built, and each of its five lists is converted
                ' element by element in order.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V32UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'TotalCounterList
                        i = 0
                        .TotalCounterList = New V32UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        'CopyCounterList
                        .CopyCounterList = New V32UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        'PrintCounterList
                        .PrintCounterList = New V32UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        'ScanFaxCounterList
                        .ScanFaxCounterList = New V32UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'TotalSizeCounterList
                        .TotalSizeCounterList = New V32UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The V53 edit flag is mapped to the V32 enum rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' The nested TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects are
        ''' written field by field, so dest must already hold instances of them. The source and its
        ''' nested parts must also be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Parameter.CTrackSetting, ByRef dest As V32UserAuth.Parameter.CTrackSetting) As V32UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New V32UserAuth.Parameter.CTrackSetting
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

                'BwPrint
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

                ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied unchanged.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' This block overwrites the IsPrint values copied above. "All" in any of copy,
                ' print-send or print enables colour and black-and-white. Otherwise "BlackOnly" in
                ' any enables black-and-white only, and anything else disables both. "All" wins:
                ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" enables both. The match is
                ' case-sensitive, and Nothing never matches.
                With source.FunctionLimit
                    If "All".Equals(.EnableCopy2) _
                    OrElse "All".Equals(.EnablePrintSend2) _
                    OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) _
                    OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                    OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' This overwrites the IsSend value copied above. Colour sending is on only
                    ' when fax send or scan is exactly "All"; any other value, including Nothing,
                    ' turns it off.
                    If "All".Equals(.EnableFaxSend2) _
                    OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With
            End With

            Return (dest)
        End Function


        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, a caller passing a Nothing
        ''' variable gets that variable set to the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, ByRef dest As V32UserAuth.Parameter.CTypeCounter) As V32UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V32UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' Works the same way for size counters, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, ByRef dest As V32UserAuth.Parameter.CSizeCounter) As V32UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New V32UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return (dest)
        End Function
    End Class
End Namespace
