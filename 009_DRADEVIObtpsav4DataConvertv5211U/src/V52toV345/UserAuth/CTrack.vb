' Copies track records between CTrackInfo objects of the same DataObjectV5211 types, field by
' field, building fresh nested setting and counter objects along the way. CreateCollection
' produces a new collection with one copy per source item. MoveCollection instead writes new
' source items over eligible existing destination entries in place. Both route each record through
' ConvertItem, which hands the setting to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter, while the edit flag goes through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV345.Common
Namespace V52toV345.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Returns a new collection in source order without modifying sourceList; for a Nothing
        ''' item ConvertItem returns Nothing, and that result is added as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            Dim collection As New v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            For Each item As v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                collection.Add(ConvertItem(item, Nothing))
            Next
            Return collection
        End Function
        ''' <summary>
        ''' Overwrites destination entries in place and returns how many were written. Eligible
        ''' slots are indexes from intStartIndex on whose flag is Registered or Modified, filled in
        ''' index order by source items flagged Registered or Appended, in source order. Example:
        ''' intStartIndex 1 and flags Modified, Appended, Registered at indexes 1 to 3 give
        ''' destIndexList {1, 3}; three Appended source items fill dest(1) and dest(3), the third
        ''' ends the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                             ByRef destList As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            ' マージ先IndexList作成
            Dim i, cnt, Index As Integer
            ' Grows by one element per eligible slot through ReDim Preserve and stays Nothing when
            ' cnt is 0, which is why the fill loop is guarded by cnt > 0.
            Dim destIndexList As Integer() = Nothing
            cnt = 0
            Index = 0
            Dim dest As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection = destList
            ' A start index at or past dest.Count merges nothing and returns 0.
            If intStartIndex < dest.Count Then
                For i = intStartIndex To dest.Count - 1
                    Select Case dest(i).EditFlag
                        ' Get/New の場合
                        Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve destIndexList(cnt)
                            destIndexList(cnt) = i
                            cnt += 1
                    End Select
                Next

                ' 新規項目処理
                If cnt > 0 Then
                    ' Once the collected slots are used up, the remaining new source items
                    ' are skipped.
                    For Each item As v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                        ' new の場合
                        Select Case item.EditFlag
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                If Index >= cnt Then Exit For
                                ' Passing the existing entry makes ConvertItem write into it
                                ' rather than allocate, so the return value is not needed.
                                ConvertItem(item, dest(destIndexList(Index)))
                                Index += 1
                        End Select
                    Next
                End If
            End If
            ' Clears only the local alias; destList is never reassigned, so the caller keeps the
            ' same collection with its updated entries.
            dest = Nothing
            Return Index
        End Function
        ''' <summary>
        ''' Fills dest, or a new CTrackInfo when dest is Nothing, and returns it; a Nothing source
        ''' returns Nothing without touching dest. TrackSetting is always replaced by a fresh
        ''' object, but TrackCounter only when source has one, so an existing dest otherwise keeps
        ''' its old counter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.UserAuth.CTrackInfo, _
                                      ByVal dest As v4.DataObjectV5211.Device.UserAuth.CTrackInfo) As v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            Dim i As Integer
            With dest
                ' TrackSetting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' TrackCounter
                If source.TrackCounter IsNot Nothing Then
                    ' The five counter lists are rebuilt as new collections of new counter
                    ' objects, so dest shares no counter entry with source; every source list must
                    ' be non-Nothing because its Count is read.
                    .TrackCounter = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        ' 情報
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' TotalCounterList
                        i = 0
                        .TotalCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        ' CopyCounterList
                        .CopyCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        ' PrintCounterList
                        .PrintCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Returns dest, creating it when the caller's variable is Nothing; being ByRef, that new
        ''' object is written back to the caller. source and its ColorSend, BoxNumberLimit and
        ''' FunctionLimit must be non-Nothing, and dest must already hold ColorSend and
        ''' BoxNumberLimit, since they are written into without being created.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                    ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' ColorSend
                With .ColorSend
                    ' This copied value is replaced below by the result derived from
                    ' FunctionLimit.
                    .IsSend = source.ColorSend.IsSend
                End With
                ' BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With


                ' ColorSend.IsSend ends True when either the fax-send or the scan field is exactly
                ' "All". Example: EnableFaxSend2 "All" with EnableScan2 "Off" gives True; "Off"
                ' with Nothing gives False, since "All".Equals(Nothing) returns False instead of
                ' throwing.
                With source.FunctionLimit
                    ' ColorSend.IsSend へコピー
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
        ''' Copies CounterType and Count, creating dest when it is Nothing; ConvertItem passes
        ''' Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Same create-when-Nothing pattern as ConvertTypeCounter, copying SizeCode and Count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
