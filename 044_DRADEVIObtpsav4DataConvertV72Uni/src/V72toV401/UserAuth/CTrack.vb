' Converts user-authentication track records from the V72 object model into the V401 object model,
' covering each record's settings, counters, edit flag and counter-clear flag. CreateCollection
' builds a new V401 list, and MoveCollection writes into chosen rows of an existing V401 list;
' both go through ConvertItem. ConvertItem hands the settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. Every method is Shared and no state
' is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV401.Common
Imports ObjV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports ObjV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV401.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Gives a new list with one converted row per source row, in source order; an empty source
        ''' list gives an empty result.
        ''' </summary>
        Public Shared Function CreateCollection( _
                                ByVal sourceList As ObjV72.Device.UserAuth.CTrackInfoCollection) _
                                As ObjV401.Device.UserAuth.CTrackInfoCollection

            Dim trackInfoList As New ObjV401.Device.UserAuth.CTrackInfoCollection

            For Each trackInfo As ObjV72.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V401 row
                ' for every source row.
                trackInfoList.Add(ConvertItem(trackInfo, Nothing))
            Next

            Return trackInfoList

        End Function

        ''' <summary>
        ''' Writes source rows into destination rows that are already flagged Appended or Modified
        ''' at or after intStartIndex, and returns how many rows were written; it never adds or
        ''' removes rows.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                ByVal sourceList As ObjV72.Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As ObjV401.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer) _
                                        As Integer

            ' Holds the destination indices of the collected rows, grown by one slot per match
            ' through ReDim Preserve; it stays Nothing when no row matches.
            Dim intCurrIndexList() As Integer = Nothing
            Dim intCurrIndexCount As Integer = 0

            Dim intDestIndex As Integer = 0
            Dim i As Integer

            With destList

                ' Rows are scanned only when at least one row exists from intStartIndex onward.
                ' Otherwise nothing is converted and 0 is returned.
                If (intStartIndex <= (.Count() - 1)) Then

                    ' 先頭行から新規で追加された行をリストアップ
                    For i = intStartIndex To (.Count() - 1)

                        Select Case .Item(i).EditFlag
                            Case ObjV401.Device.Common.CEnumDefine.EEditFlag.Appended, ObjV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Example: from intStartIndex 3, destination flags [Appended,
                                ' Deleted, Modified] collect indices [3, 5].
                                ReDim Preserve intCurrIndexList(intCurrIndexCount)
                                intCurrIndexList(intCurrIndexCount) = i
                                intCurrIndexCount += 1
                            Case Else
                        End Select

                    Next

                    ' リストアップされた行がある場合に変換を行う
                    If (intCurrIndexCount > 0) Then
                        ' Source rows flagged ADD, MOD or NONE are paired by position with the
                        ' collected destination rows. Rows left over once the collected rows run out
                        ' are not written.
                        For Each trackInfo As ObjV72.Device.UserAuth.CTrackInfo In sourceList
                            Select Case trackInfo.EditFlag
                                Case ObjV72.Device.Common.CEnumDefine.EEditFlag.Appended, ObjV72.Device.Common.CEnumDefine.EEditFlag.Modified, ObjV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Example: with two collected indices and three qualifying
                                    ' source rows, the first two go to indices 3 and 5, the loop
                                    ' stops, and 2 is returned; source rows with any other flag
                                    ' are skipped without using a slot.
                                    If intDestIndex >= intCurrIndexCount Then Exit For
                                    ConvertItem(trackInfo, .Item(intCurrIndexList(intDestIndex)))
                                    intDestIndex += 1
                                Case Else
                            End Select
                        Next
                    End If

                End If

            End With

            ' Equals the number of destination rows overwritten, which is at most the number of
            ' collected rows.
            Return intDestIndex
        End Function

        ''' <summary>
        ''' Fills dest when one is given, and otherwise a new instance; returns Nothing for a
        ''' Nothing source, so CreateCollection would add a Nothing entry for it.
        ''' </summary>
        Public Shared Function ConvertItem( _
                                ByVal source As ObjV72.Device.UserAuth.CTrackInfo, _
                                ByVal dest As ObjV401.Device.UserAuth.CTrackInfo) _
                                    As ObjV401.Device.UserAuth.CTrackInfo

            If (source Is Nothing) Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New ObjV401.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' The settings are always rebuilt as a new object, so any settings object dest
                ' already held is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter block, dest keeps the TrackCounter it already
                ' had.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New ObjV401.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        '総合回数一覧取得
                        .TotalCounterList = New ObjV401.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is a new collection filled in source
                        ' order, so entries dest had before are dropped.
                        For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'コピー回数一覧取得
                        .CopyCounterList = New ObjV401.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'プリント回数一覧取得
                        .PrintCounterList = New ObjV401.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'スキャンFAX各一覧を取得
                        .ScanFaxCounterList = New ObjV401.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'サイズカウンタ一覧を取得
                        .TotalSizeCounterList = New ObjV401.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The V72 edit flag is translated by CCommon.GetEditFlag, which replaces the
                ' destination row's own flag, including the Appended or Modified flag
                ' MoveCollection selected it by.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the settings field by field, then overwrites the copied print and colour-send
        ''' permissions with values derived from the function-limit strings; the ByRef dest receives
        ''' the new instance when Nothing is passed.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                        ByVal source As ObjV72.Device.UserAuth.Parameter.CTrackSetting, _
                        ByRef dest As ObjV401.Device.UserAuth.Parameter.CTrackSetting) _
                            As ObjV401.Device.UserAuth.Parameter.CTrackSetting

            'セット用インスタンスが引き渡されない場合、新規にインスタンスを生成する
            If dest Is Nothing Then dest = New ObjV401.Device.UserAuth.Parameter.CTrackSetting

            With dest

                '設定部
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

                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'Values
                'None
                'BlackOnly
                'All

                Dim funcLimit As ObjV72.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit

                'プリント
                If "All".Equals(funcLimit.EnableCopy2) _
                        OrElse _
                    "All".Equals(funcLimit.EnablePrintSend2) _
                        OrElse _
                    "All".Equals(funcLimit.EnablePrint2) Then

                    ' "All" on any of the copy, print-send or print limits wins over "BlackOnly"
                    ' on another. For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All"
                    ' enables both colour and black-and-white printing. String.Equals is ordinal
                    ' and case-sensitive, so a Nothing value, "all" or any other text counts as
                    ' neither value.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf "BlackOnly".Equals(funcLimit.EnableCopy2) _
                            OrElse _
                        "BlackOnly".Equals(funcLimit.EnablePrintSend2) _
                            OrElse _
                        "BlackOnly".Equals(funcLimit.EnablePrint2) Then

                    ' This case is reached only when none of the three values is "All" and at
                    ' least one is "BlackOnly".
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else

                    ' The "None" value, and any value that is neither "All" nor "BlackOnly",
                    ' disables both colour and black-and-white printing, whatever IsPrint values
                    ' were copied above.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False

                End If

                'スキャン
                If "All".Equals(funcLimit.EnableFaxSend2) _
                        OrElse _
                    "All".Equals(funcLimit.EnableScan2) Then

                    ' Colour sending needs "All" on fax send or scan; "BlackOnly" here turns it
                    ' off, and this replaces the ColorSend.IsSend value copied earlier.
                    dest.ColorSend.IsSend = True

                Else

                    dest.ColorSend.IsSend = False

                End If

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, or into a new instance that also reaches
        ''' the caller's variable through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                                ByVal source As ObjV72.Device.UserAuth.Parameter.CTypeCounter, _
                                ByRef dest As ObjV401.Device.UserAuth.Parameter.CTypeCounter) _
                                        As ObjV401.Device.UserAuth.Parameter.CTypeCounter

            'セット用インスタンスが引き渡されない場合、新規にインスタンスを生成する
            If dest Is Nothing Then dest = New ObjV401.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way as ConvertTypeCounter; ConvertItem always
        ''' passes Nothing, so it gets a new instance each time.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                                ByVal source As ObjV72.Device.UserAuth.Parameter.CSizeCounter, _
                                ByRef dest As ObjV401.Device.UserAuth.Parameter.CSizeCounter) _
                                                            As ObjV401.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New ObjV401.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
