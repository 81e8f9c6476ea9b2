' Converts V71 department (track) records into V421 ones. CreateCollection builds a whole new
' collection by passing each entry through ConvertItem. MoveCollection instead reuses slots in an
' existing V421 collection that are flagged Deleted or Appended, and overwrites them with changed
' source entries. ConvertItem assembles one record from ConvertTrackSetting, ConvertTypeCounter,
' ConvertSizeCounter and CCommon.GetEditFlag; ConvertTrackSetting recomputes print and colour-send
' rights from the V71 string function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.Framework.CommonInterface
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV421.Common

Namespace V71toV421.UserAuth

    ''' <summary>
    ''' CTrack差異情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' コレクションを生成して取得
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection) As DataObjectV421.Device.UserAuth.CTrackInfoCollection

            Dim newList As New DataObjectV421.Device.UserAuth.CTrackInfoCollection

            ' Each entry gets a new V421 record because Nothing is passed as dest. A Nothing entry
            ' in the source makes ConvertItem return Nothing, and that Nothing is added to the
            ' list as is.
            For Each entry As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                newList.Add(CTrack.ConvertItem(entry, Nothing))
            Next

            Return newList

        End Function

        ''' <summary>
        ''' EditFlagが設定された場合にコレクションへ追加処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As DataObjectV421.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim j As Integer
            ' nullableArray collects the indexes of reusable slots and j counts them, while k
            ' counts the slots already filled; k is the return value.
            Dim nullableArray() As Integer = Nothing
            j = 0
            Dim k As Integer = 0

            With destList
                '後方から削除と追加を同時に行っているかチェックしてインデックスを保持
                If intStartIndex < destList.Count Then
                    ' Scans from intStartIndex to the end, recording each slot marked Deleted or
                    ' Appended and growing the array by one element per hit with ReDim Preserve.
                    ' When intStartIndex is at or past Count, nothing is scanned and 0 is
                    ' returned.
                    For i = intStartIndex To destList.Count - 1
                        If .Item(i).EditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted _
                        OrElse .Item(i).EditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended Then
                            ReDim Preserve nullableArray(j)
                            nullableArray(j) = i
                            j += 1
                        End If
                    Next

                    If j > 0 Then
                        '削除位置に追加処理
                        For Each entry As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                            ' Source entries flagged Appended or Modified fill the recorded slots
                            ' in order, and all others are skipped. Example: destList has five
                            ' items, intStartIndex is 2, slot 2 is Registered, slot 3 is Deleted
                            ' and slot 4 is Appended, giving indexes {3, 4}. Source flags
                            ' Modified, Registered, Appended, Appended then write the first into
                            ' slot 3, skip the second, write the third into slot 4, stop at the
                            ' fourth, and return 2.
                            Select Case entry.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended _
                                   , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified _
                                   , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ''追加
                                    If k >= j Then Exit For
                                    ' ConvertItem writes into the existing object in the list, so
                                    ' the collection keeps its length. It also sets that slot's
                                    ' EditFlag from the source entry, so the slot no longer reads
                                    ' Deleted or Appended afterwards.
                                    CTrack.ConvertItem(entry, .Item(nullableArray(k)))
                                    k += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return k
        End Function

        ''' <summary>
        ''' 部門情報を別バージョン項目に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DataObjectV421.Device.UserAuth.CTrackInfo) As DataObjectV421.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing without touching dest. dest is ByVal, so a new
            ' object created here reaches the caller only through the return value.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.CTrackInfo()


            Dim intCount As Integer

            With dest
                ' TrackSetting is always replaced by a new object, even when dest already had one.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest's TrackCounter is left as it was, so a slot
                ' reused by MoveCollection keeps its old counters.
                If source.TrackCounter IsNot Nothing Then

                    .TrackCounter = New DataObjectV421.Device.UserAuth.Parameter.CTrackCounter()

                    .TrackCounter.TrackID = source.TrackCounter.TrackID
                    .TrackCounter.TrackType = source.TrackCounter.TrackType

                    intCount = 0
                    ' Each of the five counter lists is replaced by a new collection and filled in
                    ' source order, with one new counter object per entry.
                    .TrackCounter.TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                    Next

                    .TrackCounter.CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                    Next

                    .TrackCounter.PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                    Next

                    .TrackCounter.ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                    Next
                    .TrackCounter.TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection

                    For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                    Next

                End If

                ' The edit flag is mapped to the V421 enumeration through CCommon.GetEditFlag; the
                ' counter-clear switch is copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 部門設定を別バージョン項目に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting _
                                                   ) As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so the caller's variable receives the new object when it was Nothing.
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CTrackSetting()

            With dest
                ' Identification, name, info and password fields are copied unchanged, as are the
                ' limits and limit switches below. The IsPrint and IsSend values copied here are
                ' recomputed from the function limit strings further down.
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

                Dim intList As DataObjectV71.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit

                ' Print rights follow the same precedence as the public user conversion in
                ' CAuthSetting. If copy, print-send or print is "All", both colour and mono are
                ' enabled; otherwise any "BlackOnly" enables mono only; otherwise both are off.
                ' "All".Equals returns False for a Nothing field, so a missing string matches
                ' neither value.
                If "All".Equals(intList.EnableCopy2) OrElse "All".Equals(intList.EnablePrintSend2) OrElse "All".Equals(intList.EnablePrint2) Then
                    .ColorPrint.IsPrint = True
                    .BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(intList.EnableCopy2) OrElse "BlackOnly".Equals(intList.EnablePrintSend2) OrElse "BlackOnly".Equals(intList.EnablePrint2) Then
                    .ColorPrint.IsPrint = False
                    .BwPrint.IsPrint = True
                Else
                    .ColorPrint.IsPrint = False
                    .BwPrint.IsPrint = False
                End If

                ' Colour send is on only when fax send or scan is exactly "All"; "BlackOnly",
                ' "Off" or any other value turns it off.
                If "All".Equals(intList.EnableFaxSend2) OrElse "All".Equals(intList.EnableScan2) Then
                    .ColorSend.IsSend = True
                Else
                    .ColorSend.IsSend = False
                End If
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 部門用集計カウント項目(用紙種類別)を別バージョン項目に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and count into dest, creating dest when it is Nothing.
            ' ConvertItem always passes Nothing here, so each of its calls makes a new counter.
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 部門用集計カウント項目(用紙サイズ別)を別バージョン項目に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

            ' Works like ConvertTypeCounter but for paper-size counters, copying the size code and
            ' count; each call from ConvertItem creates a new object.
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
