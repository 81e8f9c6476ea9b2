' Converts user-auth track data from the V53 data objects into their V421 counterparts.
' CreateCollection builds a fresh V421 collection, while MoveCollection writes converted source
' items over selected existing entries of a V421 collection in place. Both go through ConvertItem,
' which replaces the track setting and, when the source has one, the track counter, using
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts. Edit flags
' are translated by CCommon.GetEditFlag rather than copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV421.Common

Namespace V53toV421.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Convert source collection to a new list 
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV421.Device.UserAuth.CTrackInfoCollection
        Dim cResult As New DataObjectV421.Device.UserAuth.CTrackInfoCollection
        For Each cItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            ' Each source item gets a new dest item in source order; a Nothing source item adds
            ' Nothing, since ConvertItem returns Nothing for it.
            cResult.Add(CTrack.ConvertItem(cItem, Nothing))
        Next
        Return cResult
    End Function

    ''' <summary>
    ''' Merges changes of source list into dest list, 
    ''' doesn't change the updatable attributes by the merging
    ''' </summary>
    ''' <param name="sourceList">Source list</param>
    ''' <param name="destList">Dest list</param>
    ''' <param name="intStartIndex">Start index. Only the rest items after this index are updated. Compatible with advanced card system.</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim i, intAddtionalCount As Integer
        Dim arrUpdatableIndexes() As Integer = Nothing
        intAddtionalCount = 0
        Dim intItemCounter As Integer = 0

        With destList
            ' Nothing is updated unless intStartIndex is at or below .Count - 1. For example, with Count
            ' 5, start 4 updates but start 5 does not.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' The empty Registered and Modified cases leave the Select and reach the ReDim
                    ' below, while every other flag skips the index.
                    Select Case (.Item(i).EditFlag)
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one per kept index, so when no index qualifies it stays
                    ' Nothing and the second pass is skipped.
                    ReDim Preserve arrUpdatableIndexes(intAddtionalCount)
                    arrUpdatableIndexes(intAddtionalCount) = i
                    intAddtionalCount += 1
                Next
                If intAddtionalCount > 0 Then
                    Dim sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo
                    For Each sourceItem In sourceList
                        Select Case (sourceItem.EditFlag)
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The n-th source item with flag Update, None or Put overwrites
                                ' the n-th collected dest index. Source items with any other flag
                                ' are skipped and use up no index. Such source items beyond the
                                ' collected indexes are left out.
                                If intItemCounter >= intAddtionalCount Then Exit For
                                ' ConvertItem fills the existing dest item rather than a new one,
                                ' so the item keeps its position and identity while its fields,
                                ' EditFlag included, are overwritten from the source.
                                CTrack.ConvertItem(sourceItem, .Item(arrUpdatableIndexes(intItemCounter)))
                                intItemCounter += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Zero means nothing was written: the start index was past the end, no dest item was
        ' updatable, or no source item matched.
        Return intItemCounter
    End Function

    ''' <summary>
    ''' Convert source item to dest item 
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV421.Device.UserAuth.CTrackInfo) As DataObjectV421.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing
        ' A supplied dest is updated in place and returned, which MoveCollection relies on;
        ' otherwise a new item is created.
        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.CTrackInfo

        Dim i As Integer
        With dest

            ' Passing Nothing makes ConvertTrackSetting build a new setting, so any existing dest
            ' setting object is replaced rather than updated.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            ' Without a source counter, dest keeps whatever TrackCounter it already had; with one,
            ' a new counter with fresh lists replaces the old one entirely.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV421.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' total counter list
                    i = 0
                    ' Each list is rebuilt item by item in source order, and an empty source list
                    ' yields an empty dest list.
                    .TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter( _
                                                source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    ' copy counter list
                    .CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter( _
                                                source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    ' print counter list
                    .PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter( _
                                                source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    ' scan/fax counter list
                    .ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter( _
                                                source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    ' size counter list
                    .TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter( _
                                                source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If
            ' The V53 and V421 edit-flag enums are separate types, so the value goes through
            ' CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Because dest is ByRef, a newly created setting is also written back to the caller's
    ''' variable. Plain fields and limits are copied first; the print and send permissions copied
    ''' here are then overwritten by the FunctionLimit block below.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CTrackSetting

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

            ' FunctionLimit decides the final IsPrint and IsSend values, replacing those copied
            ' from BwPrint, ColorPrint and ColorSend above.
            With source.FunctionLimit

                ' Select Case True takes the first matching case, so "All" in any of the three
                ' copy or print fields wins over "BlackOnly" in another. Example: EnableCopy2
                ' "BlackOnly" with EnablePrint2 "All" allows both colour and black-and-white
                ' printing. Any other values, Nothing included, disable both.
                Select Case True
                    Case "All".Equals(.EnableCopy2), "All".Equals(.EnablePrintSend2), "All".Equals(.EnablePrint2)
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    Case "BlackOnly".Equals(.EnableCopy2), "BlackOnly".Equals(.EnablePrintSend2), "BlackOnly".Equals(.EnablePrint2)
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Case Else   ' "None"
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                End Select

                ' Colour sending is allowed only when fax send or scan is "All"; any other value,
                ' including "BlackOnly", turns it off.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count into dest, creating dest when it is Nothing; the ByRef
    ''' parameter hands a created object back to the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies size code and count into dest, creating dest when it is Nothing; as with
    ''' ConvertTypeCounter, a created object is also written back through the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
