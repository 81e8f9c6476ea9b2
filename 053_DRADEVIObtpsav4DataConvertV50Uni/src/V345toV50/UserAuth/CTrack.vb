' Converts user-authentication track records from the V345 data model into the V50 model.
' CreateCollection builds a new V50 collection by converting every source record through
' ConvertItem. MoveCollection instead writes converted records into entries already present in a
' V50 collection. ConvertItem delegates track settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter, then carries over the edit flag. All methods
' are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V345toV50.Common

Namespace V345toV50.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Returns a new collection with one converted entry per source record, in source order.
        ''' Each ConvertItem call gets Nothing as dest, so it allocates a fresh V50 record, and a
        ''' Nothing source record becomes a Nothing entry. sourceList must not be Nothing, because
        ''' For Each dereferences it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
            Dim destList As New v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            For Each i As v4.DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(i, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries and returns how many were overwritten. Example:
        ''' destList has 5 entries and intStartIndex is 2. If only entries 2 and 4 are Modified or
        ''' Appended, idxList is {2, 4}. For a source sequence Appended, other flag, Registered,
        ''' Modified, the first record goes into entry 2 and the third into entry 4. The fourth hits
        ''' the limit, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intChangeCount As Integer
            ' Grows by one slot per eligible entry through ReDim Preserve. It stays Nothing when
            ' nothing matches, which is why the later loop runs only when intChangeCount is above
            ' zero.
            Dim idxList As Integer() = Nothing

            intChangeCount = 0
            ' Serves both as the index of the next collected slot to fill and as the returned
            ' count.
            Dim j As Integer = 0
            With destList
                ' When intStartIndex is beyond the last index of destList, nothing is
                ' converted and 0 is returned.
                If (intStartIndex <= (.Count - 1)) Then
                    For i = intStartIndex To .Count - 1
                        ' Only entries from intStartIndex onward with Modified or Appended flags
                        ' become targets; every other entry is left untouched.
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve idxList(intChangeCount)
                                idxList(intChangeCount) = i
                                intChangeCount = intChangeCount + 1
                        End Select
                    Next

                    If (0 < intChangeCount) Then
                        Dim TargetItem As v4.DataObjectV345.Device.UserAuth.CTrackInfo

                        ' The n-th source record with None, Add or Modify overwrites the n-th
                        ' collected destination entry; once all intChangeCount entries are filled,
                        ' the remaining records are left out. Records with any other flag are
                        ' skipped and use up no slot.
                        For Each TargetItem In sourceList
                            Select Case TargetItem.EditFlag
                                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If j >= intChangeCount Then Exit For
                                    ' ConvertItem fills the existing object in place, so the entry
                                    ' keeps its position and any outside references to it. The
                                    ' return value is not needed here.
                                    CTrack.ConvertItem(TargetItem, .Item(idxList(j)))
                                    j = j + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return j
        End Function

        ''' <summary>
        ''' Copies one V345 record into dest, or into a new V50 record when dest is Nothing, and
        ''' returns it. A Nothing source returns Nothing without touching dest. Because dest is
        ''' passed ByVal, a newly created record reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.UserAuth.CTrackInfo,
                                           ByVal dest As v4.DataObjectV50.Device.UserAuth.CTrackInfo) As v4.DataObjectV50.Device.UserAuth.CTrackInfo
            Dim i As Integer

            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New v4.DataObjectV50.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting create a new settings object every
                ' time, so any TrackSetting already on a reused dest is replaced rather than
                ' updated.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source TrackCounter, dest keeps whatever TrackCounter it already had.
                ' A fresh dest keeps its V50 default, and a reused dest keeps its old counters.
                If (Not (source.TrackCounter Is Nothing)) Then
                    .TrackCounter = New v4.DataObjectV50.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each list is rebuilt empty before filling, so its count matches the
                        ' source list exactly. Each source list must not be Nothing, since its
                        ' Count is read.
                        .TotalCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The two models use enums from different namespaces, so the flag is translated
                ' through CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies identity, password and limit fields, then derives the function limits. source
        ''' must not be Nothing. The nested With blocks write into sub-objects of dest, so those
        ''' must already exist on it. dest is ByRef, so a caller's variable receives any object
        ''' created here.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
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
                    ' These limits are not taken from source. Copy, print and print-send are
                    ' always set to "All". Fax-send and scan follow ColorSend.IsSend: True gives
                    ' "All" for both, and False gives "BlackOnly" for both.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Custom patterns are always disabled, whatever the source holds.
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
        ''' Copies counter type and count into dest, creating it when Nothing; the ByRef dest also
        ''' hands a created object back to the caller. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and count; source must not be
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
