' Converts user-auth track records from the V32 data objects to the V53 data objects.
' CreateCollection builds a fresh V53 collection by passing each source record through ConvertItem
' with no target. MoveCollection instead overwrites existing V53 records flagged as edited,
' pairing them in order with edited V32 records. ConvertItem copies the track counters itself and
' hands the settings to ConvertTrackSetting and the counter entries to ConvertTypeCounter and
' ConvertSizeCounter. Each converter fills a given target or creates one when passed Nothing, and
' returns the filled object; ConvertItem returns Nothing for a Nothing source.
Namespace V32toV53.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Source order is kept, and an empty source yields an empty collection. A Nothing entry
    ''' becomes a Nothing entry, since ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Dim destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection = New v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        For Each source As v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList
    End Function
    ''' <summary>
    ''' Overwrites destination records in place without adding any, and returns how many were
    ''' written. Example: with 6 destination records, start index 2, and records 3 and 5 flagged
    ''' Modified or Appended, the slots are {3, 5}. If the source holds three Appended, Deleted or
    ''' Modified records, the first two are converted into records 3 and 5, the third ends the loop,
    ''' and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim index As Integer
        ' Positions of destination records eligible to be overwritten, grown by one element per
        ' match with ReDim Preserve; editObjCount is its length.
        Dim editObjIndex() As Integer = Nothing
        Dim editObjCount As Integer = 0
        ' Number of source records written so far; it also selects the next slot in editObjIndex
        ' and is the return value.
        Dim currentIndex As Integer = 0
        ' Nothing is scanned or written unless intStartIndex is at most Count - 1. For example,
        ' with 5 destination records, a start index of 4 is processed but 5 is not.
        If (intStartIndex <= destList.Count - 1) Then
            ' Records before intStartIndex are never collected, so they are never overwritten.
            For index = intStartIndex To destList.Count - 1
                Select Case destList.Item(index).EditFlag
                    Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                        ReDim Preserve editObjIndex(editObjCount)
                        editObjIndex(editObjCount) = index
                        editObjCount += 1
                End Select
            Next
            If (editObjCount > 0) Then
                'Edited object exist
                For Each sourceItem As v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                    Select Case sourceItem.EditFlag
                        Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The move stops once all edited destination records are used.
                            If currentIndex >= editObjCount Then Exit For
                            ' The return value is not needed because ConvertItem fills the passed
                            ' destination object itself.
                            ConvertItem(sourceItem, destList.Item(editObjIndex(currentIndex)))
                            currentIndex += 1
                    End Select
                Next
            End If
        End If
        Return currentIndex
    End Function
    ''' <summary>
    ''' Fills dest when one is given, else a new object; a Nothing source returns Nothing before
    ''' anything is created.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.CTrackInfo
        Dim index As Integer
        With dest
            ' Passing Nothing means the settings object is replaced by a new one on every call
            ' rather than updated in place.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, the destination keeps whatever TrackCounter it
            ' already had. Otherwise it gets a brand-new counter object, so any earlier counter
            ' lists are discarded.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    index = 0
                    'CTypeCounterList -> TotalCounterList
                    .TotalCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next
                    'CTypeCounterList -> CopyCounterList
                    .CopyCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next
                    'CTypeCounterList -> PrintCounterList
                    .PrintCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next
                    'CTypeCounterList -> ScanFaxCounterList
                    .ScanFaxCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next
                    'CSizeCounterList
                    .TotalSizeCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated between the two enum types by CCommon.GetEditFlag rather
            ' than assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' dest is ByRef, so a caller passing a Nothing variable also receives the created object. The
    ''' target's existing TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects are
    ''' written into, not replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        Dim obj As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting = dest
        'Track setting
        obj.TrackID = source.TrackID
        obj.TrackType = source.TrackType
        obj.TrackName = source.TrackName
        obj.TrackInfo = source.TrackInfo
        obj.EnableTrackPassword = source.EnableTrackPassword
        obj.TrackPassword = source.TrackPassword
        'total print
        With obj.TotalPrint
            .Limit = source.TotalPrint.Limit
            .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        'b&w print
        With obj.BwPrint
            .IsLimitOn = source.BwPrint.IsLimitOn
            .IsPrint = source.BwPrint.IsPrint
            .Limit = source.BwPrint.Limit
        End With
        'color print
        With obj.ColorPrint
            .IsLimitOn = source.ColorPrint.IsLimitOn
            .IsPrint = source.ColorPrint.IsPrint
            .Limit = source.ColorPrint.Limit
        End With
        'color send
        With obj.ColorSend
            .IsSend = source.ColorSend.IsSend
        End With
        'boxnum limt
        With obj.BoxNumberLimit
            .IsLimitOn = source.BoxNumberLimit.IsLimitOn
            .Limit = source.BoxNumberLimit.Limit
            .LimitOn = source.BoxNumberLimit.LimitOn
            .LimitValue = source.BoxNumberLimit.LimitValue
        End With
        'Function limitation
        With obj.FunctionLimit
            'Convert from color print and bw print
            If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                ' Colour permission wins: whenever ColorPrint.IsPrint is set, copy, print-send and
                ' print all become "All", whatever BwPrint says. BwPrint alone gives "BlackOnly";
                ' for example, ColorPrint.IsPrint False with BwPrint.IsPrint True lands in the
                ' second branch. Neither flag gives "Off".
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
            'scan fax
            If source.ColorSend.IsSend Then
                ' Fax send and scan never become "Off" here; ColorSend.IsSend only chooses between
                ' "All" and "BlackOnly".
                .EnableFaxSend2 = "All"
                .EnableScan2 = "All"
            Else
                .EnableFaxSend2 = "BlackOnly"
                .EnableScan2 = "BlackOnly"
            End If
        End With
        'Copy custom pattern->Select disable upon spec of ver2
        With obj.CopyCustomPattern
            ' No pattern data is read from the V32 object; both patterns are switched off whatever
            ' the source holds.
            .IsEnable = False
        End With
        'Scan custom pattern->Select disable upon spec of ver2
        With obj.ScanCustomPattern
            .IsEnable = False
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies counter type and count. It creates the target when dest is Nothing, then passes it
    ''' back both as the result and through the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies size code and count into the given size counter, or into a new one when dest is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
