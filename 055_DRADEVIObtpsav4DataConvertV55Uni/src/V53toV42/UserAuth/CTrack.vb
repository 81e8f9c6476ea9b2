' Converts track records from the V53 user-auth data objects into their V42 counterparts.
' CreateCollection builds a new V42 collection with one converted entry per source item.
' MoveCollection instead overwrites existing destination entries in place: it pairs destination
' entries flagged Appended or Modified, from a start index on, with source entries flagged
' Registered or Modified, taking both in order. Both paths go through ConvertItem, which hands
' settings to ConvertTrackSetting and each counter list to ConvertTypeCounter or
' ConvertSizeCounter. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV42.Common

Namespace V53toV42.UserAuth
    Public Class CTrack
#Region "Create"
        '------------------------------------------------------------------------------------------------
        '   CreateCollection
        '------------------------------------------------------------------------------------------------
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' The result keeps the source order. A Nothing source item adds a Nothing entry,
            ' because ConvertItem returns Nothing for it.
            Dim destList As New CTrackInfoCollection()
            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            For Each sourceItem In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new CTrackInfo
                ' for each entry.
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function
#End Region
#Region "Move"
        '------------------------------------------------------------------------------------------------
        '   MoveCollection
        '------------------------------------------------------------------------------------------------
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the destination indexes that will be overwritten, grown one slot at a time
            ' with ReDim Preserve. It stays Nothing when nothing qualifies.
            Dim arr_index() As Integer = Nothing
            Dim arr_cnt As Integer = 0
            Dim move_cnt As Integer = 0
            Dim sourceTrack As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            With destList
                ' Returns 0 without converting anything when the start index is past the last
                ' index.
                If (intStartIndex > .Count - 1) Then
                    Return 0
                End If

                '-----------------------------------------------
                '   find indexes which should be converted
                '-----------------------------------------------
                For i = intStartIndex To .Count - 1
                    ' Example: destList has 5 entries, intStartIndex is 1, and only entries 1 and
                    ' 3 are Appended or Modified. arr_index ends as {1, 3} and arr_cnt as 2.
                    Select Case (.Item(i).EditFlag)
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arr_index(arr_cnt)
                            arr_index(arr_cnt) = i
                            arr_cnt = arr_cnt + 1
                        Case Else
                            '-----------------------------------------------
                            ' skip
                            '-----------------------------------------------
                    End Select
                Next

                '-----------------------------------------------
                '   set item which should be converted
                '-----------------------------------------------
                If (arr_cnt > 0) Then
                    ' The first qualifying source item fills arr_index(0), the next fills
                    ' arr_index(1), and so on. Source items with any other flag are passed over
                    ' without using up a slot.
                    For Each sourceTrack In sourceList
                        Select Case (sourceTrack.EditFlag)
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected destination slot is filled. If there
                                ' are fewer qualifying source items than slots, the remaining
                                ' destination entries are left unchanged.
                                If move_cnt >= arr_cnt Then Exit For
                                ' The return value is discarded because ConvertItem writes into
                                ' the existing destination object it is given.
                                ConvertItem(sourceTrack, .Item(arr_index(move_cnt)))
                                move_cnt = move_cnt + 1
                            Case Else
                                '-----------------------------------------------
                                ' skip
                                '-----------------------------------------------
                        End Select
                    Next
                End If
            End With

            ' The count of destination entries actually overwritten, never more than arr_cnt. With
            ' the example above and three qualifying source items, it returns 2.
            Return move_cnt
        End Function
#End Region

#Region "ConvertItem"
        '------------------------------------------------------------------------------------------------
        '   ConvertItem
        '   function Name :　ConvertItem
        '------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' A Nothing source gives Nothing even when a destination was passed, and that
            ' destination is left untouched.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' Reusing a supplied destination is what lets MoveCollection update entries already in
            ' its list.
            If (dest Is Nothing) Then
                dest = New CTrackInfo()
            End If
            Dim cnt As Integer
            With dest
                ' TrackSetting is always replaced with a freshly built object rather than filled
                ' into the existing one, because Nothing is passed as its destination.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no TrackCounter, the destination's TrackCounter is not
                ' touched, so a reused destination keeps its old counters.
                If (Not IsNothing(source.TrackCounter)) Then
                    ' A new counter object replaces any existing one, and every list below is
                    ' recreated, so no old entries carry over. An empty source list gives an empty
                    ' destination list.
                    dest.TrackCounter = New CTrackCounter()
                    With dest.TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        cnt = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(cnt), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(cnt), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(cnt), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(cnt), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(cnt), Nothing))
                        Next

                    End With
                End If

                ' Edit flags belong to different enum types in the two versions, so they are
                ' mapped through CCommon rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function

        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            ' dest is ByRef, so a caller that passes a Nothing variable gets the new object back
            ' in that variable.
            If (dest Is Nothing) Then
                dest = New CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' These blocks write into the sub-objects the destination already holds, so
                ' TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit must not be
                ' Nothing.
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

                ' The IsPrint and IsSend values copied above are overwritten here from the
                ' FunctionLimit strings. The comparisons are exact and case-sensitive, and a
                ' Nothing string matches neither value.
                With source.FunctionLimit
                    ' "All" in any of the three fields wins over "BlackOnly" in another. Example:
                    ' EnableCopy2 = "BlackOnly" and EnablePrint2 = "All" gives both color and
                    ' black-and-white printing True.
                    If "All".Equals(.EnableCopy2) OrElse _
                        "All".Equals(.EnablePrintSend2) OrElse _
                        "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Example: only EnableCopy2 = "BlackOnly" gives BwPrint.IsPrint True and
                        ' ColorPrint.IsPrint False. Any other combination falls through to both
                        ' False.
                        If "BlackOnly".Equals(.EnableCopy2) OrElse _
                            "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                            "BlackOnly".Equals(.EnablePrint2) Then
                            dest.ColorPrint.IsPrint = False
                            dest.BwPrint.IsPrint = True
                        Else
                            dest.ColorPrint.IsPrint = False
                            dest.BwPrint.IsPrint = False
                        End If
                    End If

                    ' Color sending depends only on fax send and scan. "BlackOnly" or any other
                    ' value in those fields gives False.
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
        ''' Copies the counter type and count into dest, creating it when Nothing. dest is ByRef, so
        ''' the caller's variable receives the new object.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If (dest Is Nothing) Then
                dest = New CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating it when Nothing. The same ByRef rule
        ''' applies as for ConvertTypeCounter.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If (dest Is Nothing) Then
                dest = New CSizeCounter()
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
