' Converts user-authentication track records between object graphs built from the same
' DataObjectV5211 types. Each record holds a track setting and an optional counter block.
' CreateCollection builds a new list with one converted item per source item. MoveCollection
' instead writes converted source items, in order, into existing destination rows flagged Appended
' or Modified. Both go through ConvertItem, which hands the nested parts to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter. Every method is Shared and keeps no state between
' calls.
Imports CommonObjectDataV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV421.Common
Namespace V52toV421.UserAuth
Public Class CTrack

#Region "Public methods"
    ''' <summary>
    ''' コレクションを生成・変換する
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>A 変換後データ用コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CommonObjectDataV5211.Device.UserAuth.CTrackInfoCollection) As CommonObjectDataV5211.Device.UserAuth.CTrackInfoCollection

        Dim oDestList As New CommonObjectDataV5211.Device.UserAuth.CTrackInfoCollection

        ' A Nothing sourceList makes For Each raise NullReferenceException.
        For Each item As CommonObjectDataV5211.Device.UserAuth.CTrackInfo In sourceList

            ' The new list keeps the source's count and order, and a Nothing source item becomes a
            ' Nothing entry at the same position because ConvertItem returns Nothing for it.
            oDestList.Add(ConvertItem(item, Nothing))
        Next

        Return oDestList
    End Function

    ''' <summary>
    ''' コレクションを転送する
    ''' </summary>
    ''' <param name="sourceList">転送元コレクション</param>
    ''' <param name="destList">転送先コレクション</param>
    ''' <param name="intStartIndex">コレクションの処理ポイント</param>
    ''' <returns>A 処理した行数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CommonObjectDataV5211.Device.UserAuth.CTrackInfoCollection, ByRef destList As CommonObjectDataV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intRow As Integer
        ' iarry collects the indexes of destination rows that may be overwritten, y is how many
        ' were found, and x is how many source items have been written into them.
        Dim iarry() As Integer = Nothing
        Dim y As Integer = 0
        Dim x As Integer = 0

        With destList
            ' Nothing is moved unless at least one destination row lies at or after intStartIndex.
            ' For example, with Count = 5 and intStartIndex = 5 the test is 5 < 5, so the method
            ' returns 0 without touching any row.
            If intStartIndex < .Count Then
                ' In the first pass only rows flagged Appended or Modified are gathered. Example:
                ' Count = 6, intStartIndex = 2, and rows 2 to 5 flagged Appended, Registered,
                ' Modified, Appended give iarry = {2, 4, 5} and y = 3.
                For intRow = intStartIndex To destList.Count - 1
                    Select Case .Item(intRow).EditFlag
                        Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' Each match grows the array by one slot, and Preserve keeps the indexes
                    ' already stored.
                    ReDim Preserve iarry(y)

                    iarry(y) = intRow
                    y += 1
                Next

                ' The second pass runs only when some row was gathered. Continuing the example,
                ' source flags Modified, Registered, Deleted, Appended, Registered fill rows 2, 4
                ' and 5 from the second, third and fourth items. The first item is passed over
                ' without using a row, and the fifth reaches the exit.
                If y > 0 Then
                    For Each item As CommonObjectDataV5211.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' The result is discarded because the existing destination row is changed
                        ' in place. Once the collected rows are used up, the remaining qualifying
                        ' source items are skipped.
                        If x >= y Then Exit For
                        ConvertItem(item, .Item(iarry(x)))

                        x += 1
                    Next
                End If
            End If

        End With
        ' x is the number of destination rows overwritten, never more than y, and 0 when nothing
        ' qualified on either side.
        Return x
    End Function

    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CommonObjectDataV5211.Device.UserAuth.CTrackInfo, ByVal dest As CommonObjectDataV5211.Device.UserAuth.CTrackInfo) As CommonObjectDataV5211.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves dest untouched, even when one was supplied.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When dest is supplied it is changed in place and returned, which is how MoveCollection
        ' updates its existing rows; otherwise a new object is built.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed, so TrackSetting always receives a newly built object instead of
            ' being merged into the one dest already held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' A source without a counter block leaves dest's TrackCounter as it was. Otherwise a
            ' new counter block replaces it, and its five lists are rebuilt entry by entry into
            ' new objects.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim intRow As Integer


                    intRow = 0

                    .TotalCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    ' Each loop reads Count from the source list, so that list must not be
                    ' Nothing; an empty list gives an empty destination list.
                    For intRow = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intRow), Nothing))
                    Next

                    .CopyCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intRow = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intRow), Nothing))
                    Next

                    .PrintCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intRow = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intRow), Nothing))
                    Next

                    .ScanFaxCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intRow = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intRow), Nothing))
                    Next

                    .TotalSizeCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounterCollection

                    For intRow = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intRow), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped through CCommon.GetEditFlag rather than copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 設定情報のパラメータを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As CommonObjectDataV5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CommonObjectDataV5211.Device.UserAuth.Parameter.CTrackSetting) As CommonObjectDataV5211.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a newly created object is also handed back through the caller's
        ' variable. source is read without a Nothing check.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID

            .TrackType = source.TrackType

            .TrackName = source.TrackName

            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword

            .TrackPassword = source.TrackPassword

            ' ColorSend and BoxNumberLimit are filled inside objects dest already holds, and if
            ' either is Nothing these With blocks raise NullReferenceException.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn

                .Limit = source.BoxNumberLimit.Limit

                .LimitOn = source.BoxNumberLimit.LimitOn

                .LimitValue = source.BoxNumberLimit.LimitValue

            End With


            ' This replaces the IsSend value copied above: it becomes True when EnableFaxSend2 or
            ' EnableScan2 equals "All". The String.Equals test is case-sensitive and gives False
            ' for Nothing. Example: fax "All" with scan "Off" gives True, while both "Off" or
            ' "all" gives False.
            With source.FunctionLimit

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
    ''' 機能制限パラメータを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter) As CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count, creating dest when it is Nothing; through ByRef the
        ' new object also reaches the caller.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType

            .Count = source.Count

        End With
        Return dest
    End Function

    ''' <summary>
    ''' 用紙サイズ別集計リストを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter) As CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same pattern as ConvertTypeCounter, copying a paper size code and its count.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter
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
