' Converts V40 user-authentication track records, meaning track settings, usage counters and edit
' state, into their V50 equivalents. CreateCollection builds a fresh V50 list with one converted
' entry per source entry. MoveCollection instead overwrites existing V50 entries flagged Appended
' or Modified, starting at a given index. Both send each entry through ConvertItem, which hands
' the track setting to ConvertTrackSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. Each helper creates its target object only when given Nothing; otherwise it
' fills the object passed in.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.Common

Namespace V40toV50.UserAuth

   '************************************************
   '*   CTrackInfoコレクションクラス
   '************************************************
    Public Class CTrack

        ''' <summary>
        ''' Builds a new V50 list with one entry per source entry, in source order, whatever each
        ''' entry's edit flag. Passing Nothing as the target makes ConvertItem create a new object
        ''' for every entry. A Nothing entry in sourceList is added as Nothing, because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) _
            As DataObjectV50.Device.UserAuth.CTrackInfoCollection

            Dim destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection
            destList = New DataObjectV50.Device.UserAuth.CTrackInfoCollection()

            For Each source As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Overwrites existing entries of destList in place instead of adding new ones, and returns
        ''' how many were overwritten. Example: destList has 5 entries, intStartIndex is 2, and
        ''' entries 2 and 4 are Appended or Modified. Then slots {2,4} are collected. The first
        ''' qualifying source entry fills entry 2, the second fills entry 4, a third triggers Exit
        ''' For, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' Holds the destList indexes that may be overwritten, in ascending order. It stays
            ' Nothing when no entry qualifies, which is why intCount guards every use of it.
            Dim intSourceIndex() As Integer = Nothing
            Dim intCount As Integer
            intCount = 0

            Dim indexOfSource As Integer
            indexOfSource = 0

            '変換し、コピー先リストに格納する
            With destList

                ' This runs only when at least one entry exists from intStartIndex onward. When
                ' intStartIndex is beyond the last index, nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    'コピー先の該当INDEX保持
                    'コピー先の追加・修正した項目の直前回とする
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one element per qualifying entry; Preserve
                                ' keeps the indexes already stored.
                                ReDim Preserve intSourceIndex(intCount)
                                intSourceIndex(intCount) = i
                                intCount = intCount + 1
                            Case Else
                                'なにもしない
                        End Select
                    Next

                    '該当項目があった場合のみサービス処理
                    If intCount > 0 Then

                        ' Each source entry flagged None, Modify or Delete takes the next slot in
                        ' list order, so the target keeps the source's order. Entries with any
                        ' other flag are skipped and take no slot. Once every slot is filled, the
                        ' remaining entries are left out.
                        For Each source As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                            '順番に追加・変更項目にセット
                            '順番にセットすることによりユーザータイム順を保持
                            Select Case source.EditFlag
                                ' These V40 flags are the ones that qualify for a slot. The
                                ' destination check above uses the V50 flags Appended and Modified
                                ' instead.
                                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '引継ぐ情報の集計はGetHoldTrackCollerction関数で実施済

                                    'コピー先の変換
                                    If indexOfSource >= intCount Then Exit For
                                    ' The target object is changed in place, so the return value
                                    ' is not needed. Its TrackSetting is replaced, and its
                                    ' TrackCounter is replaced only when the source entry has one.
                                    ConvertItem(source, _
                                        destList.Item(intSourceIndex(indexOfSource)))

                                    'コピー先indexのincliment
                                    indexOfSource = indexOfSource + 1

                                Case Else

                            End Select
                        Next
                    End If

                End If

            End With

            ' The count of overwritten entries. It is 0 when intStartIndex is past the end or when
            ' no entry from there on is Appended or Modified.
            Return indexOfSource

        End Function

        'CTrackInfo項目の変換
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) _
            As DataObjectV50.Device.UserAuth.CTrackInfo

            ' A Nothing source gives Nothing, and a supplied dest is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is supplied, the same object is filled and returned, so the caller's
            ' instance is modified directly.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CTrackInfo()
            End If

            Dim i As Integer = 0

            With dest
                ' Nothing is passed, so a supplied dest always receives a new setting object
                ' rather than having its old one updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' With no source counter, a new dest keeps whatever TrackCounter its constructor
                ' gives, and a supplied dest keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is rebuilt from scratch, so no earlier counters
                        ' survive on a reused dest. Each source list is read without a Nothing
                        ' check.
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                'EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '項目クリアフラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns the same instance that was passed in, or the new one created above.
            Return dest

        End Function

        'トラック設定
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
            As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            ' The source is read without a Nothing check, so callers must pass a setting. The
            ' nested groups such as TotalPrint are filled on the existing sub-objects of dest.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting()
            End If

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

                With .FunctionLimit

                    'コピー、プリントとブックレット印刷
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Colour printing allowed means full access, whatever the black-and-white
                        ' setting is.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Example: ColorPrint.IsPrint False and BwPrint.IsPrint True gives
                        ' "BlackOnly" for copy, print-send and print.
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        ' Colour allowed without black-and-white still maps to "All", the same as
                        ' when both are allowed.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        ' Neither kind of printing is allowed, so all three functions are switched
                        ' off.
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    'ファクス/スキャン
                    If source.ColorSend.IsSend Then
                        ' Colour sending allowed opens fax sending and scanning fully.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        ' Fax and scan are never set to "Off". Without colour sending they drop to
                        ' black-only.
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                'コピーユーザー補正
                With .CopyCustomPattern
                    ' The copy and scan custom patterns are always disabled on conversion,
                    ' whatever the source holds.
                    .IsEnable = False
                End With

                'スキャンユーザー補正
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        '用紙カウンター項目
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' dest is ByRef, so a caller passing a Nothing variable gets the new object back in
            ' that variable as well. The calls in this class pass a literal Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest

                ' Copies the counter type and count directly. The source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, applied to the size counters listed in
        ''' TotalSizeCounterList.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest

                ' Copies the size code and count directly, with no Nothing check on source.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
