' Copies track entries, with their settings and usage counters, from source objects into new or
' reused objects of the same classes, changing a few values on the way. CreateCollection builds a
' fresh list by calling ConvertItem on every source entry, while MoveCollection writes qualifying
' entries into free slots of an existing list. ConvertItem hands the setting to
' ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. The methods
' share no state and read only their arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV511s.UserAuth


    Public Class CTrack


        ''' <summary>
        ''' Builds a new list with one converted copy per source entry, in source order. A Nothing
        ''' entry becomes a Nothing entry here, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection
            Dim destList As CTrackInfoCollection = New CTrackInfoCollection()

            For Each source As CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Fills reusable slots of destList with source entries and returns how many were written.
        ''' A slot is an entry at or after intStartIndex flagged Deleted or NotRegistered, and a
        ''' source entry qualifies when flagged Registered, Appended or Modified. Example: destList
        ''' entries 2 to 5 are flagged Registered, Deleted, NotRegistered and Modified, and the
        ''' start is 2. That gives slots 3 and 4. Sources flagged Appended, Deleted, Modified and
        ''' Registered put the first and third sources into slots 3 and 4, and the call returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer  _
           ) As Integer
            Dim intCnt As Integer
            Dim intIdxCnt As Integer
            Dim intIdxList() As Integer = Nothing
            Dim moveCnt As Integer
            intIdxCnt = 0
            moveCnt = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    For intCnt = intStartIndex To .Count - 1
                        Select Case .Item(intCnt).EditFlag
                            Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intIdxList(intIdxCnt)
                        intIdxList(intIdxCnt) = intCnt
                        intIdxCnt = intIdxCnt + 1
                    Next

                    If intIdxCnt > 0 Then
                        For Each source As CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                    ' Stops once every slot is used, so later qualifying sources
                                    ' are neither written nor counted.
                                    If moveCnt >= intIdxCnt Then Exit For
                                    ' The return value is not needed, because ConvertItem writes
                                    ' into the existing list entry passed as dest.
                                    ConvertItem(source, .Item(intIdxList(moveCnt)))
                                    moveCnt = moveCnt + 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With
            Return moveCnt
        End Function

        ''' <summary>
        ''' Copies source into dest, creating dest when Nothing is given, and returns it.
        ''' TrackSetting is always replaced by a new object. TrackCounter is replaced only when
        ''' source has one, so a reused dest otherwise keeps its old counter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            Dim intIdx As Integer
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CTrackInfo()
            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Track counter
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIdx = 0
                        ' Each counter list is rebuilt empty and filled with per-item copies, so
                        ' dest shares no counter objects with source.
                        .TotalCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIdx), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIdx), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIdx), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIdx), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For intIdx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIdx), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through CCommon.GetEditFlag rather than copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the setting fields into dest, which is created when Nothing and handed back
        ''' through ByRef. source must not be Nothing, because its members are read without a check.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            If dest Is Nothing Then dest = New CTrackSetting()

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                ' Overwrites the ColorSend value copied above. It becomes True when EnableFaxSend2
                ' or EnableScan2 is exactly "All", and False otherwise. For example, fax
                ' "BlackOnly" with scan "All" gives True, and both "BlackOnly" gives False. A
                ' Nothing value never matches.
                With source.FunctionLimit
                    If "All".Equals(.EnableFaxSend2) OrElse _
                    "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, a caller passing a Nothing
        ''' variable gets the new object in that variable as well as in the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies a size code and its count in the same way.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
