' Converts user-authentication track (counter) records from the v4 DataObjectV55 model into the v3
' DataObjectV31 model. CreateCollection builds a new v3 list, and MoveCollection writes into
' existing v3 entries; both delegate each record to ConvertItem. ConvertItem copies the settings
' through ConvertTrackSetting, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and carries over the edit flag and the counter-clear request. All members
' are Shared and keep no state between calls.
Namespace V55toV31.UserAuth
Public Class CTrack

#Region "ApplicationのカウンタリストからBSourceのカウンタリストに変換する"
    ''' <summary>
    ''' ApplicationのカウンタリストからBSourceのカウンタリストに変換する
    ''' </summary>
    ''' <param name="sourceList">Application側のカウンタID/種別/名称/情報設定/上限設定情報リスト</param>
    ''' <returns>BSource側のカウンタID/種別/名称/情報設定リスト</returns>
    ''' <remarks>新規カウンタリストオブジェクトの生成を行う</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection
        ' The result list is always new, so an empty source yields an empty v3 collection and the
        ' source list is never modified.
        Dim destList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection = New v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection

        For Each wObj As v4.DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate a fresh v3 item each time. A Nothing
            ' source entry is added to the result as Nothing, so counts and positions match the
            ' source.
            destList.Add(ConvertItem(wObj, Nothing))
        Next

        Return destList
    End Function
#End Region

#Region "ApplicationのカウンタリストからBSourceのカウンタリストに移し替える"
    ''' <summary>
    ''' ApplicationのカウンタリストからBSourceのカウンタリストに移し替える
    ''' </summary>
    ''' <param name="sourceList">Application側のカウンタID/種別/名称/情報設定/上限設定/カウンタリスト</param>
    ''' <param name="destList">BSource側のカウンタID/種別/名称/情報設定/上限設定/カウンタリスト</param>
    ''' <param name="intStartIndex">開始位置（０始まり）</param>
    ''' <returns>移し替えた件数</returns>
    ''' <remarks>なし</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' arr holds the destList indexes that may be overwritten, in ascending order, and
        ' intItemCount is its length.
        Dim arr() As Integer = Nothing
        Dim intItemCount As Integer = 0
        Dim intCounter As Integer = 0

        '返却値に引き渡される編集区分が"1追加"と"3更新"で
        'データ項目を引き渡すデータオブジェクト
        With destList
            ' Nothing is moved unless intStartIndex is at or below the last index, so a start past
            ' the last entry returns 0.
            If intStartIndex <= destList.Count - 1 Then
                ' Only v3 entries at or after intStartIndex that are flagged Appended or Modified
                ' become targets. Entries with any other flag keep their current contents.
                For i = intStartIndex To destList.Count - 1
                    If destList(i).EditFlag = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                            destList(i).EditFlag = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' The array grows by one slot for each qualifying index, so its length
                        ' always equals intItemCount after the increment.
                        ReDim Preserve arr(intItemCount)
                        arr(intItemCount) = i
                        intItemCount += 1
                    End If
                Next
                ' If no target entry exists, the source is not scanned and the function returns 0.
                If intItemCount > 0 Then
                    For Each wObj As v4.DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                        ' Source records flagged Registered, Appended or Modified are taken in
                        ' list order. Others are skipped without using up a target slot.
                        If wObj.EditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                            wObj.EditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                                wObj.EditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified Then

                            ' Pairing stops when every target slot is filled, so extra qualifying
                            ' source records are ignored.
                            If intCounter >= intItemCount Then Exit For
                            ' The n-th qualifying source record overwrites the n-th target entry
                            ' in place, and the return value is not needed. For example, if
                            ' destList from intStartIndex has Appended at 3, another flag at 4,
                            ' Modified at 5 and Appended at 6, then arr is {3,5,6}, and the first
                            ' three qualifying source records go to 3, 5 and 6.
                            ConvertItem(wObj, destList(arr(intCounter)))
                            intCounter += 1
                        End If
                    Next
                End If
            End If
        End With

        ' The count of entries written, which is the smaller of the target count and the number of
        ' qualifying source records.
        Return intCounter
    End Function
#End Region

#Region "ApplicationのカウンタからBSourceのカウンタリストに変換する"
    ''' <summary>
    ''' ApplicationのカウンタからBSourceのカウンタリストに変換する
    ''' </summary>
    ''' <param name="source">Application側のカウンタリスト</param>
    ''' <param name="dest">BSource側のカウンタリスト</param>
    ''' <returns>BSource側のカウンタリスト</returns>
    ''' <remarks>なし</remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV55.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV31.Device.UserAuth.CTrackInfo) As v3.DataObjectV31.Device.UserAuth.CTrackInfo
        Dim i As Integer
        '2010/09/26 Add Start
        If source Is Nothing Then
            ' A Nothing source produces Nothing and leaves any passed dest untouched.
            Return Nothing
        End If
        '2010/09/26 Add End

        If dest Is Nothing Then
            ' With no target supplied, a new v3 item is created. Otherwise the caller's object is
            ' updated in place and also returned.
            dest = New v3.DataObjectV31.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing means TrackSetting is always replaced by a newly built object rather
            ' than merged into the old one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest.TrackCounter is left as it was. Otherwise it is
            ' replaced wholesale, so every counter list is rebuilt from the source with nothing
            ' appended to old data.
            If source.TrackCounter IsNot Nothing Then

                .TrackCounter = New v3.DataObjectV31.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'カウンタリスト
                    .TotalCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five lists is copied element by element in source order. The
                    ' source's list objects must not be Nothing.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If
            '2010/02/04 Add Start -----------------------------------------------------
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' The edit flag is mapped between the two models by Common.CCommon.GetEditFlag just
            ' above, while this clear request is copied unchanged.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
            '2010/02/04 Add End -------------------------------------------------------
        End With

        Return dest
    End Function
#End Region

#Region "カウンタ情報設定をApplicationのカウンタリストからBSourceのカウンタリストに変換する"
    ''' <summary>
    ''' カウンタ情報設定をApplicationのカウンタリストからBSourceのカウンタリストに変換する
    ''' </summary>
    ''' <param name="source">Application側のカウンタID/種別/名称/情報設定リスト</param>
    ''' <param name="dest">BSource側のカウンタID/種別/名称/情報設定リスト</param>
    ''' <remarks>なし</remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting


        ' Callers in this file pass Nothing, so a new object is allocated and then returned.
        ' Because dest is ByRef, a caller's variable would also receive it.
        If dest Is Nothing Then
            dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            ' The identity, name, info and password fields are copied directly. The nested limit
            ' groups below are assumed to exist on both sides.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword '2010/09/29 Add
            .TrackPassword = source.TrackPassword

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here and for ColorPrint are overwritten below from
                ' FunctionLimit, so the final values depend only on FunctionLimit.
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
            '2010/09/29 Add Start
            With source.FunctionLimit
                ' "All" in any of the three print-related settings takes priority over "BlackOnly"
                ' in another. For example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All"
                ' sets both colour and black-and-white printing to True. The comparisons are exact
                ' and case-sensitive, and any other value, including Nothing, falls to the last
                ' branch.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' Colour sending is allowed only when fax send or scan is exactly "All". This
                ' overwrites the ColorSend.IsSend value copied above.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
            '2010/09/29 Add End
        End With

        ' The same object is returned that dest now refers to.
        Return dest
    End Function
#End Region

#Region "タイプ別カウンタをApplicationのカウンタリストからBSourceのカウンタリストに変換する"
    ''' <summary>
    ''' タイプ別カウンタをApplicationのカウンタリストからBSourceのカウンタリストに変換する
    ''' </summary>
    ''' <param name="source">Application側のタイプ別カウンタ</param>
    ''' <param name="dest">BSource側のタイプ別カウンタ</param>
    ''' <returns>BSource側のタイプ別カウンタ</returns>
    ''' <remarks>なし</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

        ' Only the counter type and count are carried over. A Nothing source is not handled here,
        ' and each caller in this file passes a list element.
        If dest Is Nothing Then
            dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest
    End Function
#End Region

#Region "サイズ別カウンタをApplicationのカウンタリストからBSourceのカウンタリストに変換する"
    ''' <summary>
    ''' サイズ別カウンタをApplicationのカウンタリストからBSourceのカウンタリストに変換する
    ''' </summary>
    ''' <param name="source">Application側のサイズ別カウンタ</param>
    ''' <param name="dest">BSource側のサイズ別カウンタ</param>
    ''' <returns>BSource側のサイズ別カウンタ</returns>
    ''' <remarks>なし</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

        ' Only the size code and count are carried over. A new object is made when none is
        ' supplied, as in ConvertTypeCounter.
        If dest Is Nothing Then
            dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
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
