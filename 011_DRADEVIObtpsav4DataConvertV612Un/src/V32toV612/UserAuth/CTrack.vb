' Converts user-authentication track records from the V32 data object model into the V612 model.
' CreateCollection builds a new destination collection from scratch. MoveCollection instead
' overwrites chosen items that already exist in a destination collection. Both hand each record to
' ConvertItem. ConvertItem copies the settings through ConvertTrackSetting and rebuilds every
' counter list through ConvertTypeCounter and ConvertSizeCounter. Edit flags cross between the two
' enum types through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device


Namespace V32toV612.UserAuth

''' <summary>CTrack変換クラス</summary>
Public Class CTrack

    ''' <summary>
    ''' Converts every source item into a newly created V612 object and keeps source order. An empty
    ''' source gives an empty collection. A Nothing item in sourceList adds Nothing, because
    ''' ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
        For Each sourceItem As DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Pairs destination items from intStartIndex onward whose flag is Appended or Modified with
    ''' source items whose flag is Registered, Appended or Modified. Both sides are matched in
    ''' order, and each paired destination object is overwritten in place. Returns how many were
    ''' written. Example: flags Modified at indexes 2 and 4 and a start of 1 give idxs {2, 4}. With
    ''' three qualifying source items, the first fills 2, the second fills 4, the third is skipped,
    ''' and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection _
                                        , ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer) As Integer
        Dim index As Integer
        Dim counter As Integer = 0
        Dim idxs() As Integer = Nothing
        Dim srcCount As Integer = 0

        With destList
            ' Nothing is touched unless intStartIndex is at or below the last index, so a start
            ' beyond the last item leaves destList unchanged and returns 0.
            If intStartIndex <= .Count - 1 Then
                For index = intStartIndex To .Count - 1
                    With .Item(index)
                        Select Case .EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                    End With
                    ' Grows the array by one slot per matching index, so idxs ends up holding
                    ' exactly counter entries.
                    ReDim Preserve idxs(counter)
                    idxs(counter) = index
                    counter += 1
                Next

                If counter > 0 Then
                    For Each sourceItem As DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered _
                            , DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Stops once every collected destination slot is filled. Any
                                ' remaining qualifying source items are ignored.
                                If srcCount >= counter Then Exit For
                                ' The return value is discarded because ConvertItem fills and
                                ' returns the same destination object it was given.
                                ConvertItem(sourceItem, .Item(idxs(srcCount)))
                                srcCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return srcCount
    End Function

    ''' <summary>
    ''' Returns Nothing when source is Nothing. Otherwise it fills dest, creating one if none was
    ''' given, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo) As DataObjectV612.Device.UserAuth.CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.CTrackInfo()
        End If

        Dim index As Integer
        With dest

            ' Passes Nothing, so a fresh CTrackSetting replaces whatever setting dest held before.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter is left untouched. A reused
            ' destination therefore keeps its earlier counter.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    index = 0
                    ' Each counter list is rebuilt empty and refilled in source order, so counts
                    ' and order match the source and nothing old survives.
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next
                End With
            End If

            ' The edit flag is copied last and mapped between the two enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Because dest is ByRef, the caller's variable receives the new object when it was Nothing.
    ''' Source and its sub-objects are dereferenced without checks, so they must not be Nothing. The
    ''' values are written into sub-objects already on dest rather than into new ones.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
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
                ' The three function limits depend only on the two print flags. If colour printing
                ' is allowed, the result is "All" whatever the black-and-white flag says. If only
                ' black-and-white is allowed, the result is "BlackOnly". If neither is allowed,
                ' the result is "Off". Example: colour False and black-and-white True set copy,
                ' print-send and print to "BlackOnly".
                If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax send and scan are never set to "Off". The colour send flag chooses only
                ' between "All" and "BlackOnly".
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' Both custom patterns are always disabled, since no V32 value is read for them.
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
    ''' Copies the counter type and count. Because dest is ByRef, a new object is created and stored
    ''' in the caller's variable when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count the same way as ConvertTypeCounter, creating dest through the
    ''' ByRef parameter when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
