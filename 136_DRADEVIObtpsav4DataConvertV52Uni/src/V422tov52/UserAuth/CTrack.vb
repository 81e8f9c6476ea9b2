' Converts user-authentication track records from the V422 data objects into the V52 data objects.
' CreateCollection builds a fresh V52 collection with one converted item per source item, while
' MoveCollection writes converted source items into existing V52 items that are flagged as
' appended or modified. Both go through ConvertItem, which hands the settings to
' ConvertTrackSetting and rebuilds the counter lists entry by entry with ConvertTypeCounter and
' ConvertSizeCounter. All members are shared and keep no state between calls.
Namespace V422tov52.UserAuth
Public Class CTrack

#Region "abstract"

    'A---------------------------------------------------------------------------
    'A1-
    'A1-    Function  : CreateCollection
    'A1-    Parameter : 
    'A1-        ByVal sourceList As CTrackInfoCollection
    'A1-    Return Value : CTrackInfoCollection
    'A1-    Comment   : 
    'A1-------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

        'A1-Create TrackInfo collection from DataObjectV422
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

        ' Source order is kept, so the item at position n of the result comes from the item at
        ' position n of sourceList.
        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate a new V52 item; a Nothing entry in
            ' sourceList adds Nothing to destList.
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return destList

    End Function

    'A---------------------------------------------------------------------------
    'A1-
    'A1-    Function  : MoveCollection
    'A1-    Parameter : 
    'A1-        ByVal sourceList As  CTrackInfoCollection
    'A1-        ByRef destList As  CTrackInfoCollection
    'A1-        ByVal intStartIndex As  Integer
    'A1-    Return Value : Integer
    'A1-    Comment   : 
    'A1-------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' MoveCollection updates existing V52 items in place and returns how many source items
        ' were written into them.
        Dim index As Integer
        ' Number of qualifying destination slots found so far, which is also the next free
        ' position in indexarray.
        Dim destLength As Integer = 0
        ' Holds the destination indices that may receive converted data, in ascending order.
        Dim indexarray As Integer() = Nothing

        ' Never changes after this line, so the early return below yields 0.
        Dim destListLength As Integer = 0
        ' Counts source items already written; it also indexes the next slot in indexarray.
        Dim sourceListLength As Integer = 0

        With destList

            ' Returns 0 when the start index is past the last destination item, so nothing
            ' is converted in that case.
            If intStartIndex > .Count - 1 Then
                Return destListLength
            End If

            'A0-Get DestIndex s.t. "New" or "Edit" 
            For index = intStartIndex To .Count - 1
                ' Example: destination flags Registered, Appended, Modified, Registered, Appended
                ' with intStartIndex 1 give indexarray 1, 2, 4 and destLength 3.
                If (destList(index).EditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended) OrElse (destList(index).EditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    'A0-0 rebuild length of destination array 
                    ReDim Preserve indexarray(destLength)
                    'A0-1 add index to array 
                    indexarray(destLength) = index
                    'A0-2 get destlength++ 
                    destLength += 1
                End If
            Next

            ' With no appended or modified slot, the source list is not read and the method
            ' returns 0.
            If destLength > 0 Then

                'A1-Set destination items from source
                For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                    ' Stops once every collected slot has been filled, so extra qualifying source
                    ' items are ignored.
                    If sourceListLength >= destLength Then Exit For
                    ' Registered source items also qualify here, while the destination scan
                    ' accepted only Appended and Modified.
                    If (sourceItem.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended) OrElse _
                    (sourceItem.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified) OrElse _
                    (sourceItem.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered) Then
                        ' The n-th qualifying source item overwrites the n-th collected slot; in
                        ' the example above the third one lands at destination index 4.
                        ConvertItem(sourceItem, destList(indexarray(sourceListLength)))
                        sourceListLength += 1
                    End If
                Next

            End If

        End With

        ' Equals the smaller of destLength and the number of qualifying source items.
        Return sourceListLength

    End Function

#End Region

#Region "Usual Methods"

    ''B2-------------------------------------------------------------------------
    ''B2-
    ''B2-    Function  : ConvertItem
    ''B2-    Parameter : 
    ''B2-        ByVal source As COldType
    ''B2-        ByVal dest As CNewType
    ''B2-    Return Value : CNewType
    ''B2-    Comment   : 
    ''B2-------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo

        ' ConvertItem copies one V422 track into dest, or into a new V52 object when dest is
        ' Nothing, and returns the filled object.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Always builds a new settings object, so any settings already held by an existing
            ' dest are replaced, not merged.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest keeps whatever TrackCounter it already had,
            ' which is Nothing for a newly created item.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter object and new lists are built each time, so entries from an
                ' existing dest are dropped.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackCounter


                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Indexed loop over the source list; an empty list leaves the new V52 list
                    ' empty.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each converted counter is a new object, so later edits to the V52 list do
                    ' not reach the V422 data.
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' Size counters use their own collection type and ConvertSizeCounter, unlike
                    ' the four type-counter lists above.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            ' The V422 flag is translated through the shared helper because the two versions use
            ' separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''B2-------------------------------------------------------------------------
    ''B2-
    ''B2-    Function  : ConvertTrackSetting
    ''B2-    Parameter : 
    ''B2-        ByVal source As  CTrackSetting
    ''B2-        ByRef dest As CTrackSetting
    ''B2-    Return Value : CTrackSetting
    ''B2-    Comment   : 
    ''B2-------------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting

        ' ConvertTrackSetting maps the V422 settings onto dest; since dest is ByRef, a caller
        ' passing a variable gets the new instance back in it.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' Writes into the TotalPrint object that dest already holds; no new sub-object is
            ' created here.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                ' The black-and-white and color print settings carry IsPrint, which also drives
                ' the function limits below.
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

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied unchanged.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' The V52 function limits are derived from the V422 print flags, as the V422 data has
            ' no matching fields.
            With .FunctionLimit
                'Copy, scan and print limits
                If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                    ' Color allowed gives "All" whatever the black-and-white flag is, so this
                    ' branch and the third one give the same result.
                    .EnableCopy2 = "All"
                    .EnableScan2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    ' Only black-and-white printing allowed restricts copy, scan and print to
                    ' "BlackOnly".
                    .EnableCopy2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnableScan2 = "All"
                    .EnablePrint2 = "All"
                Else
                    ' Reached only when both print flags are False.
                    .EnableCopy2 = "Off"
                    .EnableScan2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                'Send limits
                If source.ColorSend.IsSend = True Then
                    ' Color sending allowed opens fax and print sending fully; otherwise they are
                    ' limited to black only, never turned off.
                    .EnableFaxSend2 = "All"
                    .EnablePrintSend2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                End If
            End With

            With .CopyCustomPattern
                ' Custom patterns are always disabled, whatever the source settings are.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest

    End Function

    ''B2-------------------------------------------------------------------------
    ''B2-
    ''B2-    Function  : ConvertTypeCounter
    ''B2-    Parameter : 
    ''B2-        ByVal source As  CTypeCounter
    ''B2-        ByRef dest As CTypeCounter
    ''B2-    Return Value : CTypeCounter
    ''B2-    Comment   : 
    ''B2-------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

        ' ConvertTypeCounter copies the counter type and count into dest, creating dest when it is
        ' Nothing.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''B2-------------------------------------------------------------------------
    ''B2-
    ''B2-    Function  : ConvertSizeCounter
    ''B2-    Parameter : 
    ''B2-        ByVal source As CSizeCounter
    ''B2-        ByRef dest As CSizeCounter
    ''B2-    Return Value : CSizeCounter
    ''B2-    Comment   : 
    ''B2-------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

        ' ConvertSizeCounter works like ConvertTypeCounter but copies a size code in place of a
        ' counter type.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
