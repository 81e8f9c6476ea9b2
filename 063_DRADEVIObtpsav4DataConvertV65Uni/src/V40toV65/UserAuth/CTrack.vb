' Converts V40 user-authentication track records, which hold per-track settings and usage
' counters, into their V65 form. CreateCollection builds a new V65 collection from every V40 item,
' while MoveCollection writes V40 items over existing V65 entries flagged Appended or Modified.
' ConvertItem does the per-item work: it builds the track setting through ConvertTrackSetting,
' rebuilds each counter list through ConvertTypeCounter and ConvertSizeCounter, and then copies
' the edit flag. All methods are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V40toV65.Common.CCommon


Namespace V40toV65.UserAuth
Public Class CTrack
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Keeps source order and creates a new V65 item for each V40 item. A Nothing element makes
    ''' ConvertItem return Nothing, and that value is passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DataObjectV65.Device.UserAuth.CTrackInfoCollection
        Dim result As New DataObjectV65.Device.UserAuth.CTrackInfoCollection()
        For Each item As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
            result.Add(ConvertItem(item, Nothing))
        Next
        Return result
    End Function

#Region "Convert"

    ''' <summary>
    ''' Returns how many destination entries were overwritten. Example: dest has 6 items and start
    ''' is 2, and items 3 and 5 are Appended or Modified. Then saveIndexes is {3,5}, the first
    ''' qualifying source item fills 3, the second fills 5, and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                             ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                             ByVal intStartIndex As Integer) As Integer
        Dim i As Integer, saveCount As Integer

        ' Holds destList positions of the Appended or Modified entries, in ascending order. It
        ' stays Nothing until the first match.
        Dim saveIndexes() As Integer = Nothing
        saveCount = 0


        ' Counts the slots actually written. This can be less than saveCount when too few source
        ' items qualify.
        Dim saveCnt As Integer = 0
        With destList
            ' Does nothing and returns 0 unless intStartIndex is at or below the last index; for
            ' example, with Count 5 and start 5 the list is left untouched.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one element per match, so its length always
                            ' equals saveCount after the increment.
                            ReDim Preserve saveIndexes(saveCount)
                            saveIndexes(saveCount) = i
                            saveCount += 1
                    End Select
                Next
                If saveCount > 0 Then
                    ' Source entries marked NoEdit, Update or Delete overwrite the saved slots one
                    ' by one in list order, so pairing is by position only. Such entries beyond
                    ' saveCount are not written.
                    For Each item As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If saveCnt >= saveCount Then Exit For
                                ' Passing the existing entry makes ConvertItem update it in place,
                                ' so the returned reference is not needed.
                                ConvertItem(item, .Item(saveIndexes(saveCnt)))
                                saveCnt += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return saveCnt
    End Function
    ''' <summary>
    ''' Fills dest when one is given, otherwise creates a new item, and returns it. A Nothing source
    ''' returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, _
                       ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo) As DataObjectV65.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.CTrackInfo
        End If
        With dest
            ' Nothing is passed here, so a reused dest always gets a newly built setting object
            ' instead of having its old one updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter is left unchanged. This means a
            ' reused dest keeps its previous counters.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim cnt As Integer = 0
                    .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each counter list is rebuilt as a new collection in source order. The five
                    ' source lists must not be Nothing, because their Count is read directly.
                    For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(cnt), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(cnt), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(cnt), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(cnt), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(cnt), Nothing))
                    Next
                End With
            End If

            ' The V40 flag goes through GetEditFlag, unlike the other fields, which are copied as
            ' they are.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Expects a non-null source. Scalar fields are copied directly, and the nested limit groups
    ''' are written into the sub-objects that dest already holds.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
                           ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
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
                ' Colour permission decides the V65 function limit. Colour allowed gives "All"
                ' whatever the black-and-white value is, black-and-white only gives "BlackOnly",
                ' and neither gives "Off". For example, ColorPrint false with BwPrint true sets
                ' all three fields to "BlackOnly".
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
                ' Fax and scan are never set to "Off". Without colour send they fall back to
                ' "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
            ' Both custom patterns are always disabled, whatever the source holds.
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
    ''' Like the other converters, this one creates dest when it is Nothing, overwrites its fields,
    ''' and returns it. Because dest is ByRef, the caller's variable also receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                       ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count unchanged. Callers in this class pass Nothing, so a new
    ''' counter is created on each call.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                       ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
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
