' Converts user-authentication track records from the V511s data objects into the V67 data
' objects. CreateCollection builds a new destination list by passing each source record to
' ConvertItem with no destination, while MoveCollection writes source records over existing
' destination records. ConvertItem does the per-record work: it rebuilds the track setting through
' ConvertTrackSetting, rebuilds each counter list through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. IsMonochrome is passed
' down unchanged and is read only when ConvertTrackSetting sets the function-limit values. Every
' member is shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V511stoV67.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports CDataObjectEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine
Imports CSourceTrackInfo = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
Imports CSourceCollection = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection
Imports CSourceTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
Imports CSourceTotalPrint = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTotalPrint
Imports CSourceBwPrint = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CBwPrint
Imports CSourceColorPrint = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CColorPrint
Imports CSourceTrackColorSend = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackColorSend
Imports CSourceTrackBoxLimit = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackBoxLimit
Imports CSourceFunctionLimit = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CFunctionLimit
Imports CSourceTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
Imports CSourceSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
Imports CSourceAuthCustomPattern = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthCustomPattern

Namespace V511stoV67.UserAuth
    Public Class CTrack

#Region "Public Methods"
        ''' <summary>
        ''' Returns a new collection with one entry per source record, in source order; an empty
        ''' source gives an empty collection. A source record that is Nothing makes ConvertItem
        ''' return Nothing, and that Nothing is added as the entry.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As CSourceCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
            Dim destList As CTrackInfoCollection = New CTrackInfoCollection()
            Dim info As CSourceTrackInfo

            For Each info In sourceList
                destList.Add(ConvertItem(info, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Works in two passes and returns how many destination records were overwritten. Example:
        ''' destList has 6 records, intStartIndex is 2, and only records 3 and 5 are Modified, so
        ''' intMatched becomes {3, 5}. If the source has three Modified records, the first goes into
        ''' record 3 and the second into record 5. The third ends the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CSourceCollection _
                                              , ByRef destList As CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim intTarget As Integer
            Dim intMatched As Integer()
            Dim intCounter As Integer

            intTarget = 0
            intCounter = 0

            Dim info As CSourceTrackInfo

            With destList
                ' Nothing is converted and 0 is returned unless intStartIndex is a valid index.
                ' With 5 records, a start of 5 or more returns 0.
                If (intStartIndex < .Count) Then
                    ' Only records from intStartIndex onward are candidates; earlier records are
                    ' never overwritten.
                    For i = intStartIndex To .Count - 1
                        Select Case (.Item(i).EditFlag)
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one slot and keeps the indexes
                                ' already stored. intTarget is always the next free slot, so it
                                ' ends equal to the number of matches.
                                ReDim Preserve intMatched(intTarget)
                                intMatched(intTarget) = i
                                intTarget = intTarget + 1

                            Case Else
                                ' Nothing to do
                        End Select
                    Next

                    ' When nothing matched, intMatched was never allocated, so this guard keeps
                    ' the source pass from indexing it.
                    If (intTarget > 0) Then
                        For Each info In sourceList
                            Select Case (info.EditFlag)
                                ' Qualifying source records are paired with matched destination
                                ' records strictly by position. Once every slot is filled, the
                                ' remaining items are not moved.
                                Case CDataObjectEnumDefine.EEditFlag.Modified, _
                                     CDataObjectEnumDefine.EEditFlag.Modified, _
                                     CDataObjectEnumDefine.EEditFlag.Modified

                                    If intCounter >= intTarget Then Exit For
                                    ' ConvertItem writes into the existing destination object and
                                    ' returns that same object, so its return value is not needed
                                    ' here.
                                    ConvertItem(info, .Item(intMatched(intCounter)), IsMonochrome)
                                    intCounter = intCounter + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is 0 when the start index is out of range, when no destination record matched,
            ' or when the source has no Modified records.
            Return intCounter
        End Function

        ''' <summary>
        ''' Converts one record; a Nothing source returns Nothing, and no destination object is
        ''' created. The record's TrackSetting is always replaced by a new object. When the source
        ''' has a TrackCounter, the destination's TrackCounter is also replaced rather than updated.
        ''' When the source TrackCounter is Nothing, the destination keeps whatever TrackCounter it
        ''' already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CSourceTrackInfo, ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo
            Dim index As Integer

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CTrackInfo()
            End If
            With dest
                ' Passing Nothing makes ConvertTrackSetting create a fresh setting object, so any
                ' setting already on dest is replaced.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        ' Each counter list is a new collection, so earlier entries on the
                        ' destination are dropped. Source entries are converted one by one in
                        ' index order, and an empty source list gives an empty destination list.
                        .TotalCounterList = New CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next index

                        .CopyCounterList = New CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next index

                        .PrintCounterList = New CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next index

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next index

                        ' Size counters go through ConvertSizeCounter instead of
                        ' ConvertTypeCounter because they carry a size code rather than a counter
                        ' type.
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next index
                    End With
                End If
                ' The flag is mapped through CCommon.GetEditFlag rather than assigned, because the
                ' source and destination flags are different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the scalar fields and then writes into dest's nested objects (TotalPrint, BwPrint
        ''' and so on) without creating them. Those nested objects must already exist on dest, and
        ''' the matching ones must exist on source. ByRef lets a caller's variable receive the new
        ''' object when it passes Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CSourceTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting
            If dest Is Nothing Then
                dest = New CTrackSetting()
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
                    ' On a color device the source print flags decide copy, print and print-send
                    ' together. Example: ColorPrint.IsPrint False with BwPrint.IsPrint True gives
                    ' "BlackOnly"; color allowed gives "All" whatever the black-and-white flag is;
                    ' both False gives "Off".
                    If (IsMonochrome = False) Then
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

                        ' Fax send and scan depend only on ColorSend.IsSend: "All" when color
                        ' sending is allowed, otherwise "BlackOnly". The monochrome branch below
                        ' uses the same rule.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print-send are always "All", and
                        ' the source print flags are not consulted.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Custom patterns are always disabled; nothing from the source is carried into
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; ByRef
        ''' hands the new object back to the caller's variable. ConvertItem always passes Nothing,
        ''' so each call there yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CSourceTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, but copies the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSourceSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region
    End Class

End Namespace
