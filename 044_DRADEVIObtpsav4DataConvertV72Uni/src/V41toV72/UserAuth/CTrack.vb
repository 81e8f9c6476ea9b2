' Converts user-authentication track records from the V41 data objects into their V72
' counterparts. CreateCollection builds a fresh V72 collection by passing each source entry to
' ConvertItem with no target. MoveCollection instead overwrites existing V72 entries flagged
' Appended or Modified, in ascending index order, with the qualifying source entries. ConvertItem
' copies the setting through ConvertTrackSetting and rebuilds each counter list through
' ConvertTypeCounter and ConvertSizeCounter. Each helper allocates its target only when handed
' Nothing, so one code path serves both creating and overwriting, and no state is kept between
' calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports OriginTrackInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection
Imports OriginTrackInfo = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo

Imports NewTrackinfoCollection = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
Imports NewTrackinfo = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo

Imports NewTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
Imports NewTrackCount = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
Imports NewTotalPrint = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTotalPrint
Imports NewBwPrint = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CBwPrint
Imports NewColorPrint = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CColorPrint
Imports NewColorSend = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CColorSend
Imports NewBoxNumberLimit = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackBoxLimit
Imports NewTypeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
Imports NewTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
Imports NewSizeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
Imports NewSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

Namespace V41toV72.UserAuth
''' <summary>
''' Holds only Shared functions, so it is used without creating an instance.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' The result has one entry per source entry, in source order, with no filtering by edit flag.
    ''' A Nothing source entry adds a Nothing item, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As OriginTrackInfoCollection) As NewTrackinfoCollection
        Dim retList As New NewTrackinfoCollection
        For Each source As OriginTrackInfo In sourceList
            retList.Add(CTrack.ConvertItem(source, Nothing))
        Next
        Return retList
    End Function

    ''' <summary>
    ''' Returns the number of destination entries overwritten. Only the items of destList are
    ''' changed in place; the list reference itself is never replaced. Example: with intStartIndex
    ''' 2, a five-entry destList whose indices 2 and 4 are Modified, and three qualifying source
    ''' entries, the first goes to index 2 and the second to index 4. The third is skipped, and 2 is
    ''' returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As OriginTrackInfoCollection, _
                                          ByRef destList As NewTrackinfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Collects the destination indices to overwrite, in ascending order; it stays Nothing when
        ' nothing matches, which the intEditCount check guards.
        Dim intEditArray() As Integer = Nothing
        Dim intEditCount As Integer = 0
        Dim intEditIndex As Integer = 0
        ' When intStartIndex is past the last destination index, nothing is matched and 0 is
        ' returned.
        If intStartIndex < destList.Count Then
            For intCount As Integer = intStartIndex To destList.Count - 1
                Select Case destList(intCount).EditFlag
                    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                          DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Grows the array by one slot per match while keeping the indices already
                        ' stored.
                        ReDim Preserve intEditArray(intEditCount)
                        intEditArray(intEditCount) = intCount
                        intEditCount += 1
                End Select
            Next
            If intEditCount > 0 Then
                ' Source entries flagged Add, Initialize or Update are paired one by one with the
                ' collected targets. Once every target is filled, the remaining source entries are
                ' not moved.
                For Each orgListItem As OriginTrackInfo In sourceList
                    Select Case orgListItem.EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                             DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The guard sits inside the matching case, so source entries with
                            ' other flags never use up a target slot.
                            If intEditIndex >= intEditCount Then Exit For
                            ' Overwrites the existing destination object in place, including its
                            ' EditFlag. The returned reference is discarded because the list
                            ' already holds that object.
                            CTrack.ConvertItem(orgListItem, destList(intEditArray(intEditIndex)))
                            intEditIndex += 1
                    End Select
                Next
            End If
        End If
        ' Returns 0 when no destination entry matched or no source entry qualified.
        Return intEditIndex
    End Function

    ''' <summary>
    ''' When dest is supplied it is reused. Its TrackSetting is always replaced by a new object, and
    ''' its TrackCounter is replaced only when the source has one; otherwise the old counter is
    ''' kept. A Nothing source returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As OriginTrackInfo, ByVal dest As NewTrackinfo) As NewTrackinfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New NewTrackinfo
        End If
        With dest
            ' Passing Nothing makes ConvertTrackSetting allocate a fresh setting instead of
            ' writing into the one dest already holds.
            Dim destNull As NewTrackSetting = Nothing
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, destNull)
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New NewTrackCount
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim intCount As Integer = 0
                    ' Each list is recreated, so counters already in a reused dest are discarded
                    ' rather than merged. Entries are converted in index order.
                    .TotalCounterList = New NewTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                    Next
                    .CopyCounterList = New NewTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                    Next
                    .PrintCounterList = New NewTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                    Next
                    .ScanFaxCounterList = New NewTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                    Next
                    .TotalSizeCounterList = New NewSizeCounterCollection
                    For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                    Next
                End With
            End If
            ' The flag is translated between the two enum versions by CCommon.GetEditFlag rather
            ' than copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Writes into the TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit
    ''' and pattern objects already held by dest, so dest must supply them, and source must not be
    ''' Nothing. Because dest is ByRef, a caller passing Nothing receives the new instance in its
    ''' variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As NewTrackSetting) As NewTrackSetting
        If dest Is Nothing Then
            dest = New NewTrackSetting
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
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With .FunctionLimit
                ' When colour printing is allowed, the result is "All" whatever the
                ' black-and-white setting is. Black-and-white alone gives "BlackOnly", and neither
                ' gives "Off". Example: ColorPrint.IsPrint True with BwPrint.IsPrint False takes
                ' the third branch and yields "All".
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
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
                ' Fax and scan depend on ColorSend alone: True gives "All" and False gives
                ' "BlackOnly", so these two are never set to "Off".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
            ' Both custom patterns are disabled on every conversion, overwriting whatever a reused
            ' dest held.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count. ConvertItem always passes Nothing here, so every
    ''' converted counter is a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As NewTypeCounter) As NewTypeCounter
        If dest Is Nothing Then
            dest = New NewTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same allocate-if-Nothing pattern for size counters, keyed by SizeCode.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As NewSizeCounter) As NewSizeCounter
        If dest Is Nothing Then
            dest = New NewSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
