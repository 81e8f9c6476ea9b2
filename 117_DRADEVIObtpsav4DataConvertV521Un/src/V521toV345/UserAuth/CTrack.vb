' Converts user tracking records from the V521 data objects into their V345 counterparts. It can
' build a fresh collection or overwrite chosen entries of an existing V345 collection.
' CreateCollection and MoveCollection both hand each record to ConvertItem, which fills a V345
' record. ConvertItem converts the setting through ConvertTrackSetting and rebuilds the counter
' lists through ConvertTypeCounter and ConvertSizeCounter. Edit flags are mapped by
' CCommon.GetEditFlag. No state is kept between calls: every member is Shared and works only on
' its arguments.
Namespace V521toV345.UserAuth
    ''' <summary>
    ''' Contains only Shared functions, so callers use it without creating an instance.
    ''' </summary>
    Public Class CTrack
#Region " Public Function "

        ''' <summary>
        ''' デバイス課金管理情報の変換(コレクション)
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection _
                ) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection
            ' Always returns a new collection with one entry per source item, in the same order.
            ' An empty source gives an empty list, and a Nothing entry adds a Nothing item.
            ' Passing Nothing as dest makes ConvertItem allocate each item. sourceList itself must
            ' not be Nothing, because For Each over Nothing throws.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' デバイス課金管理情報の変換(コレクション)
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">変換データ格納開始インデックス</param>
        ''' <returns>変換件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
                      ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                      ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                      ByVal intStartIndex As Integer _
                      ) As Integer
            ' tmp collects the indexes of destination entries that may be overwritten, and j
            ' counts them. k counts how many were actually written, and it becomes the return
            ' value.
            Dim tmp() As Integer = Nothing
            Dim j As Integer = 0
            Dim k As Integer = 0
            With destList
                ' Entries are scanned only when intStartIndex is below Count, e.g. with Count
                ' 5 the start must be 0 to 4.
                If intStartIndex < .Count Then
                    ' Example: with Count 5 and intStartIndex 2, suppose entries 2 to 4 are
                    ' flagged Appended, some other flag, and Modified. Then tmp becomes {2, 4} and
                    ' j is 2.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per hit, and Preserve keeps the
                                ' indexes already stored. Size j+1 is needed because tmp(j) is
                                ' zero-based.
                                ReDim Preserve tmp(j)
                                tmp(j) = i
                                j += 1
                            Case Else
                                '対象なし
                        End Select
                    Next
                    ' If no entry qualifies, or the start index is out of range, the method
                    ' returns 0 and leaves destList untouched.
                    If j > 0 Then
                        ' Each source flagged None, Delete or All takes the next collected slot in
                        ' list order; sources with other flags take none, and tmp holds only j
                        ' slots, so once they are used up the remaining sources are skipped.
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops before reading past tmp. With j = 2 and three matching
                                    ' sources, the third source ends the loop and 2 is returned.
                                    If k >= j Then Exit For
                                    ' ConvertItem refills the existing destination object in place
                                    ' through its reference, so its return value is not needed
                                    ' here. The entry keeps its position in destList.
                                    ConvertItem(source, destList(tmp(k)))
                                    k += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count of destination entries overwritten, which is never more than j.
            Return k
        End Function

#End Region

#Region " Protected Function "

        ''' <summary>
        ''' ユーザ追跡情報の変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, _
                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo _
                ) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing before any assignment, so a destination passed in
            ' is left unchanged.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so the
                ' destination's existing TrackSetting is replaced rather than reused.
                ' source.TrackSetting must be non-Nothing, because ConvertTrackSetting reads it
                ' without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter keeps whatever it already
                ' held. A new destination keeps its default, and an entry reused by MoveCollection
                ' keeps its old counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer
                        ' Each of the five lists is rebuilt from scratch, with the same count and
                        ' order as the source. Each source list must therefore be non-Nothing.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                End If
                ' The V521 flag is translated to the V345 enum rather than copied, since the two
                ' are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV345.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' トラック設定の変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
                       ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting _
                       ) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so an object created here also reaches the caller's variable, besides
            ' being returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The sub-objects TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
                ' are not created here. They must already exist on the destination, or these With
                ' blocks throw.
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

                'V3.4ではスキャン+FAXきめなので
                'Allにしないと信用印が押せない。
                With source.FunctionLimit
                    ' This block overwrites the IsPrint values copied from the source above. Any
                    ' "All" wins over "BlackOnly". For example, EnableCopy2 = "BlackOnly" with
                    ' EnablePrint2 = "All" sets both flags True. A Nothing value never matches,
                    ' because "All".Equals(Nothing) is False.
                    If "All".Equals(.EnableCopy2) OrElse _
                          "All".Equals(.EnablePrintSend2) OrElse _
                          "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                        "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                        "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any other combination, including all three values being Nothing or
                        ' unrecognised, turns off both colour and black-and-white printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' Overwrites the IsSend value copied from the source. Sending is enabled only
                    ' when fax or scan is "All"; "BlackOnly" counts as disabled here.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                            "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            ' Returns the same object the caller's ByRef variable now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' 機能種別単位課金管理情報の変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                       ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter _
                       ) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                ' Only the counter type and count are copied. Any other data on the V345 counter
                ' stays as it was.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 部数管理情報の変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
                       ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter _
                       ) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter: a Nothing destination is replaced by a new
            ' object, which the caller sees through ByRef. Only the size code and count are
            ' copied.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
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
