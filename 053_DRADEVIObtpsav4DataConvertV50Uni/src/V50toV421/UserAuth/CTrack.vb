' Converts user-authentication track records from the V50 data objects into their V421
' counterparts. CreateCollection builds a new V421 collection by converting each source item,
' while MoveCollection writes source items into existing V421 items that are already flagged as
' modified or appended. Both routes go through ConvertItem, which builds a new track setting via
' ConvertTrackSetting and, when the source has one, a new track counter whose lists are filled by
' ConvertTypeCounter and ConvertSizeCounter. Edit flags are translated by the GetEditFlag helper
' of the common module; all methods are Shared and keep no state.
Imports v421d = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports v50d = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports v50 = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV421.Common.CCommon

Namespace V50toV421.UserAuth
''' <summary>
''' UserAuth(DataConvert層)より、トラック情報のコレクションを抽出する
''' </summary>
''' <remarks></remarks>
Public Class CTrack
#Region "作成"
    '---------------------------------------------------------------------------------------------------------------------------------'
    '   UserAuth(DataConvert層)より、トラック情報のコレクションを抽出する
    '---------------------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    ''' UserAuth(DataConvert層)より、トラック情報の指定した要素のデータを取得する
    ''' </summary>
    ''' <param name="sourceList">トラック情報のコレクション(bt.DataObjectV50)</param>
    ''' <returns>トラック情報のコレクション(bt.DataObjectV421)</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v50d.UserAuth.CTrackInfoCollection) As v421d.UserAuth.CTrackInfoCollection
        ' The result is always a new collection; an empty source yields an empty one.
        Dim destList As New v421d.UserAuth.CTrackInfoCollection
        Dim sourItem As v50d.UserAuth.CTrackInfo

        '全てのデータを作成する
        For Each sourItem In sourceList
            ' Passing Nothing makes ConvertItem allocate a new V421 item; a source item that is
            ' Nothing comes back as Nothing, and that is what gets passed to Add.
            destList.Add(CTrack.ConvertItem(sourItem, Nothing))
        Next

        Return destList
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------'
    '   UserAuth(DataConvert層)より、指定された要素URLのデータを更新して取得する
    '---------------------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    ''' UserAuth(DataConvert層)より、指定された要素URLのデータを更新して取得する
    ''' </summary>
    ''' <param name="sourceList">トラック情報のコレクション(bt.DataObjectV50)</param>
    ''' <param name="destList">トラック情報のコレクション(bt.DataObjectV421)</param>
    ''' <param name="intStartIndex">対象となる開始インデックス</param>
    ''' <returns>成功:更新した件数 , 失敗:0</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v50d.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v421d.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim Ind As Integer
        ' Counts source items written so far; it is also the next slot of intIndex to use and the
        ' value returned.
        Dim intEditIndex As Integer
        ' Positions in destList of items eligible for overwrite, grown one slot at a time with
        ' ReDim Preserve; stays Nothing when none qualify.
        Dim intIndex() As Integer = Nothing
        Dim intItemCount As Integer = 0
        Dim sourItem As v50d.UserAuth.CTrackInfo

        ' Start
        intEditIndex = 0
        With destList

            ' EDIT & APPEND & EXPAND
            If intStartIndex <= (.Count - 1) Then
                For Ind = intStartIndex To (.Count - 1)
                    ' Only destination items flagged Modified or Appended from intStartIndex on
                    ' are collected. Example: if positions 2 and 4 qualify, intIndex becomes {2,
                    ' 4} and intItemCount is 2.
                    Select Case .Item(Ind).EditFlag
                        Case v421d.Common.CEnumDefine.EEditFlag.Modified, v421d.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intIndex(intItemCount)
                            intIndex(intItemCount) = Ind
                            intItemCount += 1
                    End Select
                Next

                ' ITEM EDIT & APPEND
                If intItemCount > 0 Then
                    ' Source order decides the pairing: in that example the first qualifying
                    ' source item goes into position 2, the second into position 4, and 2 is
                    ' returned. Source items with other flags are skipped without using a slot.
                    For Each sourItem In sourceList
                        Select Case sourItem.EditFlag
                            Case v50d.Common.CEnumDefine.EEditFlag.Modified, v50d.Common.CEnumDefine.EEditFlag.Appended, v50d.Common.CEnumDefine.EEditFlag.Registered
                                ' The nth source item flagged EDIT, APPEND or No is written into
                                ' the nth collected destination slot. If more source items match
                                ' than slots were collected, those left over are not written.
                                If intEditIndex >= intItemCount Then Exit For
                                ' The existing destination item is passed, so ConvertItem updates
                                ' it in place instead of replacing it in the list; the returned
                                ' reference is not needed.
                                Call CTrack.ConvertItem(sourItem, .Item(intIndex(intEditIndex)))
                                intEditIndex += 1
                        End Select
                    Next
                End If
            End If

        End With

        ' Zero both when nothing matched and when the start index was out of range.
        Return intEditIndex

    End Function
#End Region

#Region "個別変換"
    '---------------------------------------------------------------------------------------------------------------------------------'
    '   指定されたトラック情報の1件を変換する
    '---------------------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    ''' 指定されたトラック情報の1件を変換する
    ''' </summary>
    ''' <param name="source">トラック情報(bt.DataObjectV50)</param>
    ''' <param name="dest">トラック情報(bt.DataObjectV421)</param>
    ''' <returns>トラック情報(bt.DataObjectV421)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v50d.UserAuth.CTrackInfo, _
                                       ByVal dest As v421d.UserAuth.CTrackInfo _
                                       ) As v421d.UserAuth.CTrackInfo

        Dim Ind As Integer

        ' Check
        If source Is Nothing Then
            ' A missing source gives Nothing even when dest was supplied, and dest is left
            ' untouched.
            Return Nothing
        End If

        If dest Is Nothing Then
            ' dest is ByVal, so a newly created object reaches the caller only through the return
            ' value.
            dest = New v421d.UserAuth.CTrackInfo
        End If

        ' データコピー
        With dest
            ' Nothing is passed, so a new setting object always replaces the one dest already had.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            ' トラックカウンタは存在するときのみ変換
            If Not source.TrackCounter Is Nothing Then
                ' A new counter is always built, so the old lists of dest are discarded rather
                ' than merged.
                .TrackCounter = New v421d.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' Create Collection
                    Ind = 0
                    .TotalCounterList = New v421d.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five lists is rebuilt in source order; an empty source list
                    ' yields an empty destination list.
                    For Ind = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(Ind), Nothing))
                    Next Ind
                    .CopyCounterList = New v421d.UserAuth.Parameter.CTypeCounterCollection
                    For Ind = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(Ind), Nothing))
                    Next Ind
                    .PrintCounterList = New v421d.UserAuth.Parameter.CTypeCounterCollection
                    For Ind = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(Ind), Nothing))
                    Next Ind
                    .ScanFaxCounterList = New v421d.UserAuth.Parameter.CTypeCounterCollection
                    For Ind = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(Ind), Nothing))
                    Next Ind
                    .TotalSizeCounterList = New v421d.UserAuth.Parameter.CSizeCounterCollection
                    For Ind = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(Ind), Nothing))
                    Next Ind
                End With
            End If

            ' 編集状態コピー
            .EditFlag = v50.GetEditFlag(source.EditFlag)
            ' IsExecuteCounterClear is copied unchanged, while the edit flag above is translated
            ' by GetEditFlag between the V50 and V421 enum types.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------'
    '   指定されたトラック設定情報の1件を変換する
    '---------------------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    ''' 指定されたトラック設定情報の1件を変換する
    ''' </summary>
    ''' <param name="source">トラック設定情報(bt.DataObjectV50)</param>
    ''' <param name="dest">トラック設定情報(bt.DataObjectV421)</param>
    ''' <returns>トラック設定情報(bt.DataObjectV421)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v50d.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v421d.UserAuth.Parameter.CTrackSetting _
                                               ) As v421d.UserAuth.Parameter.CTrackSetting

        Dim vfl As v50d.UserAuth.Parameter.CFunctionLimit

        ' Check
        If dest Is Nothing Then
            ' dest is ByRef, so a newly created setting is also handed back through the argument,
            ' not only through the return value.
            dest = New v421d.UserAuth.Parameter.CTrackSetting
        End If

        ' データコピー
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' Only fields of the existing sub-objects of dest are written; no new TotalPrint,
            ' BwPrint or similar objects are created here.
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
            vfl = source.FunctionLimit
            ' The FunctionLimit strings replace the IsPrint values copied above. "All" in any of
            ' copy, scan or print enables both colour and black-and-white and takes precedence:
            ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" still yields both True. The
            ' comparisons are case-sensitive, and Nothing or any other string falls through to the
            ' next test.
            If "All".Equals(vfl.EnableCopy2) OrElse "All".Equals(vfl.EnableScan2) OrElse "All".Equals(vfl.EnablePrint2) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(vfl.EnableCopy2) OrElse "BlackOnly".Equals(vfl.EnableScan2) OrElse "BlackOnly".Equals(vfl.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                ' Any other combination, including all three values being Nothing, disables both
                ' kinds of print.
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If
            ' Colour send is enabled only by "All" in fax send or print send; the IsSend copied
            ' above is always overwritten.
            If "All".Equals(vfl.EnableFaxSend2) OrElse "All".Equals(vfl.EnablePrintSend2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
        End With

        Return dest
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------'
    '   指定されたトラックカウンタ情報の1件を変換する
    '---------------------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    ''' 指定されたトラックカウンタ情報の1件を変換する
    ''' </summary>
    ''' <param name="source">トラックカウンタ情報(bt.DataObjectV50)</param>
    ''' <returns>トラックカウンタ情報(bt.DataObjectV421)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v50d.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v421d.UserAuth.Parameter.CTypeCounter _
                                              ) As v421d.UserAuth.Parameter.CTypeCounter

        ' Check
        If dest Is Nothing Then
            ' ByRef dest lets a caller reuse an existing counter; the callers in this class pass
            ' Nothing, so a new one is made each time.
            dest = New v421d.UserAuth.Parameter.CTypeCounter
        End If

        ' データコピー
        With dest
            .CounterType = source.CounterType
            ' Only the counter type and the count are carried over.
            .Count = source.Count
        End With

        Return dest
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------'
    '   指定されたサイズカウンタ情報の1件を変換する
    '---------------------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    ''' 指定されたサイズカウンタ情報の1件を変換する
    ''' </summary>
    ''' <param name="source">サイズカウンタ情報(bt.DataObjectV50)</param>
    ''' <returns>サイズカウンタ情報(bt.DataObjectV421)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v50d.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v421d.UserAuth.Parameter.CSizeCounter _
                                              ) As v421d.UserAuth.Parameter.CSizeCounter

        ' Check
        If dest Is Nothing Then
            ' Same pattern as ConvertTypeCounter: allocate when Nothing, then copy the size code
            ' and count.
            dest = New v421d.UserAuth.Parameter.CSizeCounter
        End If

        ' データコピー
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
