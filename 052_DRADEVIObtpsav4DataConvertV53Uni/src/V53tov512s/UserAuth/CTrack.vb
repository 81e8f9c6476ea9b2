' Converts V53 track records, each with a setting and optional usage counters, into V512s track
' records. CreateCollection builds a new list with one converted entry per source entry.
' MoveCollection instead writes converted entries over existing destination entries whose edit
' flag is Appended or Deleted, from a start index onward, and returns how many it overwrote.
' ConvertItem builds each record from ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. Most fields are copied
' as is, but the print and color-send permissions of the setting are derived from the V53
' function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53tov512s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports aSource = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports CommonSource = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53tov512s.UserAuth
    Public Class CTrack

#Region "変換処理"

        ''' <summary>
        ''' 変換処理（コレクション）
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As aSource.CTrackInfoCollection) As CTrackInfoCollection
            ' The result is always a new collection in source order, and no existing destination
            ' is touched.
            Dim destList As New CTrackInfoCollection
            For Each source As aSource.CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source entry, so such an entry is
                ' added as Nothing rather than skipped.
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 変換処理（コレクション）
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As aSource.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList itself is not replaced; only objects inside it are changed, and the return
            ' value counts them.
            Dim index As Integer
            ' This stays Nothing until the first matching slot. ReDim Preserve then grows it by
            ' one per match, so it holds exactly indexCount indexes.
            Dim indexList() As Integer = Nothing
            Dim indexCount As Integer = 0
            Dim indexDest As Integer = 0

            With destList
                ' Exit Function returns 0 here, so a start index past the last entry
                ' rewrites nothing and reports 0.
                If Not (intStartIndex < .Count) Then Exit Function

                '情報のインデックス群を取得

                For index = intStartIndex To .Count - 1
                    ' Example: flags [Registered, Appended, Modified, Deleted] with intStartIndex
                    ' 1 collect slots {1, 3}. Modified and Registered entries are never
                    ' overwritten.
                    Select Case .Item(index).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve indexList(indexCount)
                            indexList(indexCount) = index
                            indexCount += 1
                    End Select
                Next index

                ' With no matching slot the source list is not read, and 0 is returned.
                If indexCount > 0 Then
                    ' Each source flagged U, A or D overwrites the next slot in order. Once
                    ' indexCount slots are filled, the loop stops.
                    For Each source As aSource.CTrackInfo In sourceList
                        Select Case source.EditFlag
                            Case CommonSource.CEnumDefine.EEditFlag.Modified, CommonSource.CEnumDefine.EEditFlag.Appended, CommonSource.CEnumDefine.EEditFlag.Deleted
                                If indexDest >= indexCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its returned reference is not needed.
                                Call ConvertItem(source, .Item(indexList(indexDest)))
                                indexDest += 1
                        End Select
                    Next
                End If

            End With

            ' Example: two slots and three qualifying sources give 2, and the third source is
            ' ignored. Two slots and one qualifying source give 1, leaving the second slot
            ' unchanged.
            Return indexDest

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As aSource.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

            ' A Nothing source leaves any given destination unchanged.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New CTrackInfo

            With dest
                ' Nothing is passed here, so the record's setting is always replaced by a new
                ' object rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counters, a reused destination keeps its previous
                ' TrackCounter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim index As Integer = 0

                        ' Each counter list is rebuilt from scratch, so earlier entries are
                        ' dropped and the order follows the source.
                        .TotalCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' A flag that GetEditFlag does not map becomes the V512s enum's default value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As aSource.Parameter.CTrackSetting, _
                                                   ByRef dest As CTrackSetting) As CTrackSetting

            ' Same ByRef creation rule as the other converters. Nested parts such as TotalPrint,
            ' BwPrint and BoxNumberLimit must already exist on the destination.
            If dest Is Nothing Then dest = New CTrackSetting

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
                    ' IsPrint is copied here but overwritten below from the function-limit
                    ' strings, so the V53 value never survives; the same holds for
                    ' ColorPrint.IsPrint and ColorSend.IsSend.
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
                ' "All" in any of the three fields wins: EnableCopy2 "BlackOnly" with EnablePrint2
                ' "All" sets both print flags True. Only when no field is "All" and one is
                ' "BlackOnly" do color False and black-and-white True result. Any other
                ' combination, Nothing included, turns both off, and calling Equals on the literal
                ' keeps Nothing from throwing.
                With source.FunctionLimit
                    If ("All".Equals(.EnableCopy2)) OrElse _
                       ("All".Equals(.EnablePrintSend2)) OrElse _
                       ("All".Equals(.EnablePrint2)) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf ("BlackOnly".Equals(.EnableCopy2)) OrElse _
                            ("BlackOnly".Equals(.EnablePrintSend2)) OrElse _
                            ("BlackOnly".Equals(.EnablePrint2)) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Only fax send and scan decide color send, and only "All" enables it, so
                    ' "BlackOnly" there gives False.
                    If ("All".Equals(.EnableFaxSend2)) OrElse _
                       ("All".Equals(.EnableScan2)) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As aSource.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            ' The counter type and count are copied unchanged.
            If dest Is Nothing Then dest = New CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As aSource.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            ' The size code and count are copied unchanged.
            If dest Is Nothing Then dest = New CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class


End Namespace
