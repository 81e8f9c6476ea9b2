' Converts user-authentication track records from V72 data objects into V34 data objects.
' CreateCollection builds a new V34 collection by passing every source item through ConvertItem,
' which uses ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter to fill the nested
' settings and counter lists. MoveCollection instead overwrites existing destination items in
' place. It first collects destination indices whose EditFlag is 2 or 4, starting at
' intStartIndex, then writes converted sources whose EditFlag is 0, 1 or 3 into those slots in
' order. Most fields are copied straight across, but the V34 print and send permissions are
' derived from V72 function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V72toV34.UserAuth
    '''<summary>CTrackクラス</summary>
    Public Class CTrack
        '''<summary>指定されたTrackInfoCollectionの格納値をコピーして新規TrackInfoCollectionクラスを作成する</summary>
        '''<param name="sourceList">このCollectionの格納値を元に、TrackInfoCollectionを作成する</param>
        '''<returns>格納値コピー後のTrackInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection
            ' The destination starts empty and items are appended in source order, so output index
            ' n always comes from source index n; an empty source gives an empty collection.
            Dim destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection = New DataObjectV34.Device.UserAuth.CTrackInfoCollection()

            For Each source As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem allocate a fresh item; a Nothing source entry
                ' comes back as Nothing and is still added, keeping positions aligned.
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList
        End Function

        '''<summary>指定されたTrackInfoCollectionの格納値を既存のTrackInfoCollectionに移し変える</summary>
        '''<param name="sourceList">コピー元オブジェクト</param>
        '''<param name="destList">コピー先オブジェクト(参照渡し)</param>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Stays Nothing until the first eligible slot is found, then grows by one element per
            ' slot, so it always holds exactly intModifyAcceptNo indices.
            Dim ModifyIndex As Integer() = Nothing
            Dim intModifyAcceptNo As Integer = 0
            ' Counts the slots actually overwritten and becomes the return value.
            Dim iIndex As Integer = 0

            With destList
                ' Runs only when intStartIndex is at or below the last index of destList; otherwise
                ' nothing is changed and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    '変更対象件数を絞る
                    For intIndex As Integer = intStartIndex To .Count - 1
                        ' Only items flagged 2 or 4 become targets; the rest are untouched.
                        ' Example: flags [0,2,1,4,4] with start 1 give ModifyIndex {1,3,4} and a
                        ' count of 3.
                        Select Case .Item(intIndex).EditFlag
                            Case 2, 4
                                ' Preserve keeps the indices already stored while the array grows
                                ' to intModifyAcceptNo+1 elements.
                                ReDim Preserve ModifyIndex(intModifyAcceptNo)
                                ModifyIndex(intModifyAcceptNo) = CInt(intIndex)
                                intModifyAcceptNo += 1
                            Case Else

                        End Select
                    Next

                    ' With no eligible slot, sourceList is never read and 0 is returned.
                    If intModifyAcceptNo > 0 Then
                        ' Pairs sources and slots in order: the nth source flagged 0, 1 or 3
                        ' overwrites the nth collected slot; sources left over once the slots run
                        ' out, and sources with other flags, are skipped.
                        For Each source As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case 0, 1, 3
                                    ' This guard stops indexing past ModifyIndex. Continuing the
                                    ' example, source flags [1,5,0,3,3] fill slots 1, 3 and 4 from
                                    ' sources 0, 2 and 3; the loop exits at source 4, and the
                                    ' function returns 3.
                                    If iIndex >= intModifyAcceptNo Then Exit For
                                    ' The existing destination object is written in place, so
                                    ' other references to it see the new values; the return value
                                    ' is not needed.
                                    ConvertItem(source, .Item(ModifyIndex(iIndex)))
                                    iIndex += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' Ranges from 0 up to the number of eligible slots.
            Return iIndex
        End Function

        '''<summary>CTrackInfoオブジェクトを別のオブジェクトにコピーする</summary>
        '''<param name="source">コピー元オブジェクト</param>
        '''<param name="dest">コピー先オブジェクト</param>
        '''<returns>コピー後の[CTrackInfo]オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing before dest is touched, so a supplied dest stays
            ' unchanged.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal, so the caller only receives a newly allocated object through the
            ' return value.
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.CTrackInfo

            With dest
                ' Always a fresh CTrackSetting, so any TrackSetting object already on a reused
                ' dest is replaced, not updated; source.TrackSetting must not be Nothing because
                ' its members are read.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest.TrackCounter keeps whatever it held, so a reused
                ' item in MoveCollection retains its old counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV34.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'TotalCounterListをコピー
                        Dim intCopyCounterCount As Integer = 0
                        ' Each list is rebuilt from scratch, so its count always matches the
                        ' source list; each source list must be non-null. The same loop variable
                        ' is reused across all five lists.
                        .TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCopyCounterCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            ' Counters are converted one by one, so the V34 lists hold new objects
                            ' rather than the V72 ones.
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCopyCounterCount), Nothing))
                        Next

                        'CopyCounterListをコピー
                        .CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCopyCounterCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCopyCounterCount), Nothing))
                        Next

                        'PrintCounterListをコピー
                        .PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCopyCounterCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCopyCounterCount), Nothing))
                        Next

                        'ScanFaxCounterListをコピー
                        .ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCopyCounterCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCopyCounterCount), Nothing))
                        Next

                        'TotalSizeCounterListをコピー
                        .TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies SizeCode in
                        ' place of CounterType.
                        For intCopyCounterCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCopyCounterCount), Nothing))
                        Next

                    End With
                End If
                ' The flag is translated through GetEditFlag rather than copied, so V34 values may
                ' differ from V72 ones.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear 'V20
            End With

            Return dest
        End Function
        '''<summary>[CTrackSetting]オブジェクトをコピーする</summary>
        '''<param name="source">コピー元オブジェクト</param>
        '''<param name="dest">コピー先オブジェクト</param>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                          ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a newly allocated object is also assigned back to the caller's
            ' variable.
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' These With blocks write into dest's nested objects in place, so both they and
                ' the matching source objects must exist.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' IsPrint is overwritten later by the FunctionLimit block, so the final value
                    ' comes from the V72 function strings.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend
                    ' IsSend is likewise overwritten below by the fax/scan check.
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'V72 Function Settings
                With source.FunctionLimit
                    ' "All" on any of the three print-related settings wins, so EnableCopy2 =
                    ' "BlackOnly" with EnablePrint2 = "All" still enables both colour and black
                    ' printing. Calling Equals on the literal keeps a Nothing setting from
                    ' throwing; it simply does not match, and the comparison is case-sensitive.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        ' Black-only mode: at least one setting is "BlackOnly" and none is "All".
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any other value, including Nothing or differently cased text, disables
                        ' both colour and black printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour send depends only on fax send and scan; EnablePrintSend2 is not
                    ' consulted here.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            Return dest
        End Function

        '''<summary>[CTypeCounter]オブジェクトをコピーする</summary>
        '''<param name="source">コピー元オブジェクト</param>
        '''<param name="dest">コピー先オブジェクト</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            ' The same ByRef pattern applies: the returned object is either the supplied dest or
            ' the new one, and the caller's variable points to it.
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' The type and count are copied unchanged, with no mapping between versions.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        '''<summary>[CSizeCounter]オブジェクトをコピーする</summary>
        '''<param name="source">コピー元オブジェクト</param>
        '''<param name="dest">コピー先オブジェクト</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

            With dest
                ' SizeCode is copied verbatim, so V72 and V34 must use the same size codes.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
