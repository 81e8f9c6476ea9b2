' Converts user-authorization track records, which hold account settings and usage counters, from
' the DataObjectV42 model into the DataObjectV71 model. CreateCollection builds a new destination
' list with one converted item for each source item. MoveCollection instead overwrites existing
' destination entries flagged Deleted or Modified, from a start index onward, with source items
' flagged Appended, Modified or Registered, pairing them in order. Both paths go through
' ConvertItem, which hands the setting to ConvertTrackSetting and each counter to
' ConvertTypeCounter or ConvertSizeCounter. The monochrome flag is passed down to
' ConvertTrackSetting, where it decides how the old print and send permissions become the newer
' function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V42toV71.Common

Namespace V42toV71.UserAuth
	''' <summary>
	''' Every member is Shared and the class keeps no fields, so calls share no state and need no
	''' order.
	''' </summary>
	Public Class CTrack
		''' <summary>
		''' create new TrackInfo Collection
		''' </summary>
		''' <param name="sourceList">UnitySysData(ver 4.2) class</param>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfoCollection
            ' The destination list is always new, so no earlier V71 data survives this path.
            Dim destList As New DataObjectV71.Device.UserAuth.CTrackInfoCollection
            For Each source As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh item, and
                ' source order is kept. A Nothing entry in the source list comes back as Nothing
                ' and is added to the list as it is.
                destList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Convert TrackInfo Collection
        ''' </summary>
        ''' <param name="sourceList">source List target Unity (ver 4.2)</param>
        ''' <param name="destList">destination List target Unity (ver 6.9)</param>
        ''' <returns>moved item count</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                             ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                             ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' arrIndex starts as Nothing and grows by one slot for each reusable destination index
            ' found, so its length always equals intMoveCount.
            Dim destIndex As Integer
            Dim dynamicCount As Integer = 0
            Dim intMoveCount As Integer = 0
            Dim arrIndex As Integer() = Nothing

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Collects, in ascending order, the indexes from intStartIndex onward whose
                    ' entries are flagged Deleted or Modified; entries with any other flag are
                    ' never overwritten.
                    For destIndex = intStartIndex To .Count - 1
                        Select Case .Item(destIndex).EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve with upper bound intMoveCount adds exactly one
                                ' element while keeping the indexes already stored.
                                ReDim Preserve arrIndex(intMoveCount)
                                arrIndex(intMoveCount) = destIndex
                                intMoveCount += 1
                        End Select
                    Next

                    ' With no reusable slot nothing is converted, and the method returns 0 even if
                    ' the source has qualifying items.
                    If intMoveCount > 0 Then
                        For Each source As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Pairing stops when the slots run out, so surplus source
                                    ' items are dropped, and surplus slots keep their old content
                                    ' and flag. Example: five destination items, intStartIndex 1,
                                    ' items 2 and 4 Deleted gives arrIndex {2, 4}; three Appended
                                    ' source items overwrite items 2 and 4, the third is skipped,
                                    ' and 2 is returned.
                                    If dynamicCount >= intMoveCount Then Exit For
                                    ' The existing destination item is passed in, so ConvertItem
                                    ' updates it in place and its return value is not needed. Its
                                    ' EditFlag is replaced by the converted source flag.
                                    ConvertItem(source, .Item(arrIndex(dynamicCount)), IsMonochrome)
                                    dynamicCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count of slots actually overwritten, which is less than intMoveCount when fewer
            ' source items qualify. destList is ByRef but is never reassigned here.
            Return dynamicCount
        End Function
        ''' <summary>
        ''' convert  TrackInfo Item
        ''' </summary>
        ''' <param name="source">Unity(ver 4.2)</param>
        ''' <param name="dest">Unity(ver 6.9)</param>
        ''' <returns>Unity(ver 6.9)</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfo
            ' A missing source leaves any given destination untouched.
            If source Is Nothing Then Return Nothing
            ' Only the CreateCollection path reaches this allocation; MoveCollection always
            ' supplies an existing item.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.CTrackInfo

            With dest
                ' Nothing is passed, so the destination always gets a fresh TrackSetting, and a
                ' setting already on a reused item is discarded rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)
                ' When the source has no counter, the destination keeps the counter it already
                ' had: the old slot's counter in MoveCollection, or whatever a new CTrackCounter
                ' holds after construction.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                    	Dim i As Integer = 0

                        '---TotalCounterList---
                        .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt from scratch in source order. Count is read
                        ' on each source list, so every list must be non-Nothing whenever
                        ' TrackCounter is present.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        '---CopyCounterList---
                        .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        '---PrintCounterList---
                        .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        '---ScanFaxCounterList---
                        .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        '---TotalSizeCounter---
                        .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, while the four lists
                            ' above go through ConvertTypeCounter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' CCommon.GetEditFlag translates the V42 flag value into the V71 enumeration.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' convert TrackSetting
        ''' </summary>
        ''' <param name="source">Unity(ver 4.2)</param>
        ''' <param name="dest">Unity(ver 6.9)</param>
        ''' <returns>Unity(ver 6.9)</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) _
                                                   As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting

            ' ConvertItem always passes Nothing here, so this allocation runs on every call from
            ' inside this class. Because dest is ByRef, a caller passing a Nothing variable also
            ' gets it set to the new object.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                '--- TotalPrint ---
                With .TotalPrint
                    ' Values are written into the sub-objects the destination already holds, and
                    ' none is created here. Each source sub-object is read without a check, so
                    ' each must be present.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '--- BwPrint ---
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '--- ColorPrint ---
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '--- ColorSend ---
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                '--- BoxNumberLimit ---
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    ' On a colour device, copy, scan and print share one setting derived from the
                    ' two print permissions.
                    If Not IsMonochrome Then
                        Dim intColorPrintPrintBWPrintPrint As Integer
                        ' The three checks reduce to a truth table. Colour and black both allowed
                        ' gives All, black only gives BlackOnly, colour only also gives All, and
                        ' neither gives Off. Example: ColorPrint.IsPrint False, BwPrint.IsPrint
                        ' True gives BlackOnly for all three.
                        If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                            intColorPrintPrintBWPrintPrint = 1
                        Else
                            intColorPrintPrintBWPrintPrint = 0
                        End If
                        If intColorPrintPrintBWPrintPrint = 1 Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            Dim intColorPrintPrintBWPrintNoPrint As Integer
                            If (Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                                intColorPrintPrintBWPrintNoPrint = 1
                            Else
                                intColorPrintPrintBWPrintNoPrint = 0
                            End If
                            If intColorPrintPrintBWPrintNoPrint = 1 Then
                                .EnableCopy2 = "BlackOnly"
                                .EnableScan2 = "BlackOnly"
                                .EnablePrint2 = "BlackOnly"
                            Else
                                Dim intColorPrintNoPrintBWPrintPrint As Integer
                                If (source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint) Then
                                    intColorPrintNoPrintBWPrintPrint = 1
                                Else
                                    intColorPrintNoPrintBWPrintPrint = 0
                                End If
                                If intColorPrintNoPrintBWPrintPrint = 1 Then
                                    .EnableCopy2 = "All"
                                    .EnableScan2 = "All"
                                    .EnablePrint2 = "All"
                                Else
                                    .EnableCopy2 = "Off"
                                    .EnableScan2 = "Off"
                                    .EnablePrint2 = "Off"
                                End If
                            End If
                        End If
                        ' Fax send and print send depend only on ColorSend, and are never Off on a
                        ' colour device.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device ColorPrint is ignored. Copy, print send and print
                        ' follow BwPrint alone, with All or Off.
                        If source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Scan here follows ColorSend together with fax send, unlike the colour
                        ' branch, where scan follows the print permissions.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                '--- CopyCustomPattern ---
                With .CopyCustomPattern
                    ' Custom patterns are always disabled, whatever the source held, since nothing
                    ' is copied into them.
                    .IsEnable = False
                End With
                '--- ScanCustomPattern ---
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' convert TypeCounter
        ''' </summary>
        ''' <param name="source">Unity(ver 4.2)</param>
        ''' <param name="dest">Unity(ver 6.9)</param>
        ''' <returns>Unity(ver 6.9)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            ' Every call inside this class passes Nothing, so a new counter is created and only
            ' its type and count are copied.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' convert SizeCounter
        ''' </summary>
        ''' <param name="source">Unity(ver 4.2)</param>
        ''' <param name="dest">Unity(ver 6.9)</param>
        ''' <returns>Unity(ver 6.9)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            ' As with type counters, a new size counter is created whenever dest is Nothing, and
            ' only the size code and count are copied.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
