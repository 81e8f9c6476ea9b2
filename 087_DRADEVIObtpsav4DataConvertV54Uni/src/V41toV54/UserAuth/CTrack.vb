' Converts V41 user-authorization track records into V54 track objects. CreateCollection builds a
' new V54 collection, and MoveCollection overwrites chosen entries of an existing one. Both pass
' each record to ConvertItem, which copies the settings through ConvertTrackSetting and rebuilds
' the counter lists with ConvertTypeCounter and ConvertSizeCounter. No state is shared between
' calls; each result depends only on its arguments.
Namespace V41toV54.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Each source record becomes a fresh V54 object, added in source order. An empty source gives
    ''' an empty collection, and a Nothing item is added as Nothing because ConvertItem returns
    ''' Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV54.Device.UserAuth.CTrackInfoCollection
        Dim returnValue As DataObjectV54.Device.UserAuth.CTrackInfoCollection = New DataObjectV54.Device.UserAuth.CTrackInfoCollection

        For Each source As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
            returnValue.Add(CTrack.ConvertItem(source, Nothing))
        Next
        Return returnValue
    End Function

    ''' <summary>
    ''' Overwrites destination entries in place instead of appending, and returns how many entries
    ''' were written.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer

        Dim intIndex As Integer
        ' Holds the indexes of the destination slots that may be overwritten, in ascending order.
        ' It grows by one element per eligible slot.
        Dim intArrayMapTable As Integer() = Nothing
        Dim intArrayCounter As Integer = 0
        Dim intMoveCounter As Integer = 0
        Dim dest As DataObjectV54.Device.UserAuth.CTrackInfoCollection
        Dim workDest As DataObjectV54.Device.UserAuth.CTrackInfo

        dest = destList
        ' Scanning happens only when intStartIndex is at or below the last index. With Count 10, a
        ' start of 9 scans slot 9, while a start of 10 or more moves nothing and returns 0.
        If intStartIndex <= (dest.Count - 1) Then
            For intIndex = intStartIndex To dest.Count - 1
                ' Only Modified or Registered slots are eligible. Example: start 2 with flags
                ' Registered, other, Modified, other at slots 2 to 5 gives the map {2, 4}.
                Select Case dest(intIndex).EditFlag
                    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                        'none
                    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                        'none
                    Case Else
                        Continue For
                End Select
                ReDim Preserve intArrayMapTable(intArrayCounter)
                intArrayMapTable(intArrayCounter) = intIndex
                intArrayCounter = intArrayCounter + 1
            Next

            ' With no eligible slot, the source is never read and 0 is returned.
            If intArrayCounter > 0 Then
                ' The nth qualifying source record fills the nth mapped slot. Source records with
                ' other flags are skipped without using a slot. If fewer source records qualify
                ' than there are slots, the remaining slots keep their old contents.
                For Each workSource As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                    Select Case workSource.EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' When more source records qualify than there are collected slots, the
                            ' move stops once the slots are used up.
                            If intMoveCounter >= intArrayCounter Then Exit For
                            workDest = dest(intArrayMapTable(intMoveCounter))
                            ' ConvertItem fills the existing object, so the collection entry
                            ' changes in place and the return value is not needed.
                            CTrack.ConvertItem(workSource, workDest)
                            intMoveCounter = intMoveCounter + 1
                        Case Else
                            'none
                    End Select
                Next
            End If
        End If
        ' Clearing the local alias does not affect the caller's destList reference.
        dest = Nothing
        ' The count is the smaller of the qualifying source records and the eligible slots. For
        ' example, 3 qualifying records and 2 slots give 2.
        Return intMoveCounter
    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing and leaves dest untouched. A supplied dest is filled and
    ''' returned; otherwise a new object is created.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV54.Device.UserAuth.CTrackInfo) _
     As DataObjectV54.Device.UserAuth.CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.CTrackInfo
        End If

        Dim intIndex As Integer
        With dest
            ' Passing Nothing makes the setting a new object each time, replacing whatever dest
            ' held.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps its existing TrackCounter. Otherwise each
            ' of the five lists is rebuilt from empty, so it ends with exactly the source's
            ' entries, converted in index order.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV54.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intIndex = 0
                    .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If
            ' The flag is translated through GetEditFlag because the V41 and V54 flag enums are
            ' different types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the scalar fields and writes into dest's existing TotalPrint, BwPrint, ColorPrint,
    ''' ColorSend, BoxNumberLimit and FunctionLimit objects rather than creating them. dest is
    ''' ByRef, so a newly created object also reaches the caller.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTrackSetting()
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
            'V41までの色毎印刷設定(MFP操作不可)を色毎印刷設定(USＥＲ操作／管理者操作)に設定する
            With .FunctionLimit
                'V41までの色毎の印刷、複写、コピーの設定をＶ50の複写、コピー、プリント&スキャンの設定に移行する
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    ' Copy, print-send and print always receive the same value. Color printing
                    ' allowed gives All, whether or not black-and-white printing is allowed.
                    ' Black-and-white alone gives BlackOnly, and neither gives Off.
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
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
                'V41までの色毎の「ファクスをカラーで送信」用の設定をＶ50の各ファンクションのカラー設定に移行する
                If source.ColorSend.IsSend Then
                    ' Fax send and scan follow the single ColorSend flag together: All when color
                    ' sending is allowed, otherwise BlackOnly. They are never set to Off here.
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
    ''' Copies the counter type and count. ConvertItem passes Nothing, so it always gets a new
    ''' object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) _
     As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count in the same way as ConvertTypeCounter. A supplied dest is
    ''' overwritten, and Nothing yields a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) _
     As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter()
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
