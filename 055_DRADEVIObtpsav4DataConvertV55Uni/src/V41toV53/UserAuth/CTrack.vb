' Converts V41 user-authentication track records into their V53 counterparts, covering track
' settings, per-type and per-size counters, and the edit flag. CreateCollection builds a fresh V53
' collection from every source item. MoveCollection instead overwrites existing V53 entries that
' are flagged Deleted. Both paths run each item through ConvertItem, which hands off to
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Each converter creates a new
' destination object when given Nothing, and otherwise writes into the object it receives.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports common = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Common

Namespace V41toV53.UserAuth
Public Class CTrack

#Region "Public Method"

    ''' <summary>
    ''' Converts each source item in order into a brand-new V53 CTrackInfo, so the result has the
    ''' same count as sourceList. Null entries come back from ConvertItem as Nothing and are added
    ''' as Nothing.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
            dest.Add(ConvertItem(item, Nothing))
        Next

        Return dest
    End Function

    ''' <summary>
    ''' Reuses Deleted slots in destList, starting at intStartIndex, to hold converted source items,
    ''' and returns how many were written. The entries are changed in place, and destList itself is
    ''' never reassigned. When intStartIndex is past the last index, or no Deleted slot exists,
    ''' nothing is written and 0 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intTargetCount As Integer
        Dim intTargetIndexes() As Integer
        intTargetCount = 0
        Dim intSourceIndex As Integer = 0

        With destList
            ' Slots are only collected when intStartIndex is at or below the last index. Example: flags
            ' Delete, None, Clear, Delete at indexes 2 to 5 with start 2 give target slots 2, 4
            ' and 5.
            If intStartIndex <= .Count - 1 Then
                ' Slot indexes are gathered in ascending order, so source items fill the lowest
                ' Deleted slots first.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intTargetIndexes(intTargetCount)
                            intTargetIndexes(intTargetCount) = i
                            intTargetCount += 1
                        Case Else
                    End Select
                Next i
            End If
            ' Example: Deleted slots at 3 and 7, with source flags Registered, Deleted, Modified,
            ' Appended. Registered goes to slot 3, Deleted is skipped, Modified goes to slot 7,
            ' and Appended hits the count check and ends the loop, so the result is 2.
            If intTargetCount > 0 Then
                For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                    ' Only Registered, Appended and Modified source items consume a slot; items
                    ' with any other flag are passed over without advancing intSourceIndex.
                    Select Case sourceItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Stops once every collected slot is used, so the extra source items
                            ' are simply not moved.
                            If intSourceIndex >= intTargetCount Then Exit For
                            ' The existing destination object is passed in, so ConvertItem
                            ' overwrites its fields rather than creating a new item. The return
                            ' value is not needed.
                            ConvertItem(sourceItem, .Item(intTargetIndexes(intSourceIndex)))
                            intSourceIndex += 1
                        Case Else
                    End Select
                Next sourceItem
            End If
        End With
        ' intSourceIndex counts the slots filled, which lets the caller know how many source items
        ' were placed.
        Return intSourceIndex
    End Function

    ''' <summary>
    ''' Copies one V41 track into a V53 track, reusing dest when it is supplied and creating one
    ''' when it is Nothing. A Nothing source yields Nothing, with dest left untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' The setting is always rebuilt as a new object, because Nothing is passed, so any
            ' TrackSetting already on a reused dest is replaced.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest.TrackCounter is left as it was. A reused dest
            ' therefore keeps its old counters, and a new dest keeps whatever its constructor
            ' sets.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim idx As Integer = 0
                    ' Each counter list is rebuilt from scratch with element-by-element
                    ' conversion, so the new lists share no objects with the source.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
                    Next idx
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
                    Next idx
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
                    Next idx
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
                    Next idx
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
                    Next idx
                End With
            End If
            ' The V41 edit flag is mapped to the V53 enum through the shared helper rather than
            ' cast, since the two enums are separate types.
            .EditFlag = common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the V41 setting fields one to one and derives the V53-only FunctionLimit and
    ''' custom-pattern values. Because dest is ByRef, a caller passing a Nothing variable gets the
    ''' newly created object back in that variable as well as in the return value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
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
                ' FunctionLimit values come from the two print permissions. Colour allowed gives
                ' "All" whatever the black-and-white value, black-and-white only gives
                ' "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint False with
                ' BwPrint.IsPrint True sets copy, print-send and print to "BlackOnly".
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

                ' Fax-send and scan never become "Off". They follow only ColorSend.IsSend: True
                ' gives "All" and False gives "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
            ' V41 has no custom patterns, so both are turned off on every conversion, overwriting
            ' any earlier value on a reused dest.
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
    ''' Copies the counter type and count; dest is filled in place or created when Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count; dest is filled in place or created when Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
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
