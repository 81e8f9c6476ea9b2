' Converts department-tracking accounts from the V34 object model to the V71 one. CreateCollection
' builds a fresh V71 list by sending each V34 item through ConvertItem with no destination.
' MoveCollection instead reuses slots of an existing V71 list: it picks the slots by their edit
' flag and fills them in order with selected source items. ConvertItem fills one account and hands
' the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, and each of these creates its target when given Nothing. All members are
' shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V34toV71.Common

Namespace V34toV71.UserAuth
    ''' <summary>
    ''' Maps one department-tracking account (settings, limits, colour rights, counters) from the
    ''' V34 data objects to the V71 ones, either into new objects or over existing ones.
    ''' </summary>
    Public Class CTrack

#Region "Public Method"
        ''' <summary>
        ''' Convert the list
        ''' </summary>
        ''' <param name="sourceList">the source</param>
        ''' <returns>List of track info</returns>    
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) _
        As bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection
            ' The result has one entry per source entry, in the same order, and a Nothing source
            ' entry yields a Nothing entry because ConvertItem returns Nothing for it; sourceList
            ' itself must be set, since For Each over Nothing raises an exception.
            Dim destList As New bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection
            For Each srcItem As bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(srcItem, Nothing))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Move the list
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef destList As bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer) As Integer
            ' Collects, in ascending order, the destination indexes that may be overwritten; it
            ' stays Nothing when none qualify and is read only after intIndCount > 0 has been
            ' checked.
            Dim iIndexIgnore() As Integer = Nothing
            Dim intIndCount As Integer = 0
            Dim iIndexDest As Integer = 0
            Dim i As Integer
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' Slots before intStartIndex are never touched; destination entries flagged
                ' Appended or Deleted become writable slots, and entries with any other flag keep
                ' their contents.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve grows the array by one element per hit and keeps the
                            ' indexes already stored.
                            ReDim Preserve iIndexIgnore(intIndCount)
                            iIndexIgnore(intIndCount) = i
                            intIndCount = intIndCount + 1
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve iIndexIgnore(intIndCount)
                            iIndexIgnore(intIndCount) = i
                            intIndCount = intIndCount + 1
                    End Select
                Next
                If intIndCount > 0 Then
                    ' Source items flagged DELETE are skipped and take no slot. Each remaining
                    ' source item fills the next collected slot until the collected slots run out.
                    For Each CAppSrcItem As bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo In sourceList
                        ' Only Appended, Registered and Modified source entries are written; a
                        ' source entry with any other flag is passed over without using a slot.
                        Select Case CAppSrcItem.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled, so extra source
                                ' entries are dropped. Example: destination flags Registered,
                                ' Appended, Deleted, Modified at indexes 2 to 5 with intStartIndex
                                ' 2 give slots 3 and 4; source flags Deleted, Modified, Appended,
                                ' Registered put the Modified entry into 3 and the Appended one
                                ' into 4, then exit before the Registered one, returning 2.
                                If iIndexDest >= intIndCount Then Exit For
                                ' The slot's object is passed as dest for ConvertItem to write
                                ' into; the returned reference is not stored back into the list.
                                ConvertItem(CAppSrcItem, destList(iIndexIgnore(iIndexDest)))
                                iIndexDest = iIndexDest + 1
                        End Select
                    Next
                End If
            End If
            ' Counts the slots written, never more than intIndCount, and is 0 when intStartIndex
            ' >= destList.Count or no slot qualified.
            Return iIndexDest
        End Function
        ''' <summary>
        ''' Convert Item method
        ''' </summary>
        ''' <param name="source">the source Item</param>
        ''' <param name="dest">the dest item</param>
        ''' <returns>CTrackInfo item</returns>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo) As bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo
            ' Serves as the loop index for all five counter lists in turn.
            Dim intCount As Integer
            ' A Nothing source gives Nothing even when a dest was supplied, and that dest is left
            ' untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo
            With dest
                ' Passing Nothing makes the settings object a newly built one on every call, so a
                ' reused dest never keeps its old one; source.TrackSetting must be set because
                ' ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter the destination counter is left as it was, so a reused
                ' slot keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'copy total counter
                        intCount = 0
                        ' Each counter list is replaced by a new collection and rebuilt entry by
                        ' entry in source order, discarding whatever a reused dest held; each
                        ' source list must be non-Nothing because its Count is read, and an empty
                        ' one gives an empty list.
                        .TotalCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next
                        'copy copy counter
                        .CopyCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next
                        'copy print counter
                        .PrintCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next
                        'copy scan counter
                        .ScanFaxCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        'copy total size counter
                        .TotalSizeCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If
                ' The edit flag and the counter-clear flag are copied on every call, whether dest
                ' was new or reused.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function
#End Region


#Region "Convert Method"

        ''' <summary>
        ''' convert mfp's track setting info 
        ''' </summary>
        ''' <param name="source">the source</param>
        ''' <param name="dest">the info which we want to convert</param>
        ''' <returns>Public information</returns>        
        Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a newly created object also reaches the caller's variable;
            ' ConvertItem always passes Nothing, so a fresh setting is made there each time.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The grouped limits are written into the sub-objects dest already holds, not new
                ' ones, and the matching source sub-objects are read field by field, so both sides
                ' must have them; TotalPrint takes only Limit and IsLimitOn.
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
                    ' The V71 colour rights come from the V34 print flags. Colour allowed gives
                    ' "All" whether or not black-and-white is allowed. Only black-and-white gives
                    ' "BlackOnly", and neither gives "Off".
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'full color + black white: full
                        .EnableCopy2 = "All"
                        ' Only the two IsPrint flags decide these three rights; the limits and
                        ' IsLimitOn values copied above play no part.
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'full color + black white: black  "black only"
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        'full color + black white: color  "all"
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        'full color + black white: restrict off
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax sending and scanning follow ColorSend.IsSend alone and never become
                    ' "Off": True gives "All" and False gives "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Both custom patterns are switched off on every conversion, and no source field
                ' is read for them.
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
        ''' Convert Type Counter
        ''' </summary>
        ''' <param name="source">the source</param>
        ''' <param name="dest">the dest convert item</param>
        ''' <returns>the type counter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            ' A Nothing dest is created and handed back through the ByRef parameter; ConvertItem
            ' passes Nothing, so each counter entry is a new object, and source must be set
            ' because its fields are read directly.
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert Size Counter
        ''' </summary>
        ''' <param name="source">the source</param>
        ''' <param name="dest">the destination size counter</param>
        ''' <returns>size counter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            ' The size code and count are copied one-to-one with no range checks.
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region


    End Class

End Namespace
