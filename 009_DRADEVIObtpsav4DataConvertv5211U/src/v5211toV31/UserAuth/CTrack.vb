' Converts user-auth track records from the v5211 data objects into the v31 data objects.
' CreateCollection builds a new v31 collection, while MoveCollection overwrites existing
' destination entries flagged as appended or modified, pairing them with source items in order.
' Both rely on ConvertItem, which rebuilds each item's setting and counter lists through the three
' helper converters. Each helper fills the destination it is given, or creates one when given
' Nothing.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV31.Common.CCommon

Namespace v5211toV31.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Produces one converted item per source item, in source order; passing Nothing to
        ''' ConvertItem makes it allocate a fresh destination each time.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim retList As New CTrackInfoCollection
            For Each oneItem As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                retList.Add(ConvertItem(oneItem, Nothing))
            Next
            Return retList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Returns how many destination entries were overwritten. Example: destination of 5
            ' items, intStartIndex 2, items 2 to 4 flagged Appended, Registered, Modified gives
            ' aryIdx {2, 4}; source flags Registered, Appended, Modified then fill items 2 and 4
            ' and the third source stops the loop, returning 2.
            Dim idx As Integer, chgCnt As Integer = 0
            Dim aryIdx As Integer()
            Dim cnt As Integer = 0
            Dim intCntr As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    For idx = intStartIndex To .Count - 1
                        ' The empty Appended and Modified branches fall through to record the
                        ' index; every other flag skips the entry.
                        Select Case .Item(idx).EditFlag
                            Case EEditFlag.Appended
                            Case EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per match and stays Nothing when none match,
                        ' which is why chgCnt is tested before aryIdx is read.
                        ReDim Preserve aryIdx(chgCnt)
                        aryIdx(chgCnt) = idx
                        chgCnt = chgCnt + 1
                    Next idx
                    If chgCnt > 0 Then
                        For Each oneSource As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items with any other flag are skipped and do not use up a
                            ' destination slot.
                            Select Case oneSource.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Extra matching source items beyond the collected slots are
                                    ' ignored; if there are fewer, the remaining slots keep their
                                    ' old contents and the returned count is smaller than chgCnt.
                                    If intCntr >= chgCnt Then
                                        Exit For
                                    End If
                                    ' The destination entry is updated in place, including its
                                    ' EditFlag, which takes the converted source flag.
                                    ConvertItem(oneSource, .Item(aryIdx(intCntr)))
                                    intCntr = intCntr + 1
                                Case Else
                                    'DoNothing.
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCntr
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. When an existing dest is reused, its TrackSetting
        ''' is always replaced by a new object, but its TrackCounter is replaced only when the
        ''' source has one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If
            Dim i As Integer
            With dest
                ' source.TrackSetting is dereferenced by the helper, so it must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each counter list is built as a new collection and filled by index, so
                        ' source order is kept and old entries in a reused dest are dropped.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If
                ' GetEditFlag, from the imported common module, gives the v31 flag for the v5211
                ' flag.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies identity, password and box-limit fields directly, then derives print and send
        ''' permissions from the string values of the function limits. The ColorSend,
        ''' BoxNumberLimit, ColorPrint and BwPrint sub-objects of dest are written through, so they
        ''' must already exist.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) _
                                                      As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' This copied value is overwritten below, so the final IsSend always comes from
                ' the fax and scan limits.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With source.FunctionLimit
                    ' Exact, case-sensitive string matches. Example: copy "BlackOnly" with print
                    ' "All" takes this branch and allows both colour and black printing; copy
                    ' "BlackOnly" with print "None" allows only black; neither value gives no
                    ' printing.
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' Colour sending is allowed only when fax send or scan is "All"; "BlackOnly"
                    ' there disables it.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count; dest is ByRef, so a Nothing variable passed in receives
        ''' the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) _
                                                 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) _
                                                 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
