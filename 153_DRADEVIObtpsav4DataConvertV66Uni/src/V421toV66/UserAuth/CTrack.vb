' Converts track records, with their settings and counters, from the V421 data objects into the
' V66 data objects. CreateCollection builds a new V66 collection from every source item.
' MoveCollection instead writes source items into existing destination entries flagged Appended or
' Modified, from a start index onward. Both go through ConvertItem, which creates or reuses a V66
' track, builds its setting with ConvertTrackSetting and rebuilds each counter list with
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and only
' affects the function limit values chosen in ConvertTrackSetting.
Namespace V421toV66.UserAuth
Public Class CTrack

    '[Info]トラック情報コレクションの生成
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
        ' Items are added in source order, and an empty source list gives an empty collection.
        Dim dest As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
            ' Passing dest:=Nothing makes ConvertItem create a new V66 track for each item; a
            ' source item that is Nothing converts to Nothing, and that Nothing is still added.
            dest.Add(ConvertItem(source:=item, dest:=Nothing, IsMonochrome:=IsMonochrome))
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. Example: destList has 5 entries,
    ''' intStartIndex is 2, and entries 2 and 4 are Appended or Modified, so arr becomes {2, 4}. If
    ''' three source items are Registered, Modified or Deleted, the first two are written into
    ''' entries 2 and 4, the third hits the Exit For, and 2 is returned. The entries are changed in
    ''' place.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim intIndex As Integer
        Dim intEditIndex As Integer
        ' arr grows by one slot for each matching entry and stays Nothing when none match, which
        ' is why the second loop only runs when intEditIndex > 0.
        Dim arr() As Integer = Nothing

        intEditIndex = 0
        Dim intMoveCount As Integer = 0

        ''----------------------------------------------------------
        '' 移送先データのデータが更新か、新規か否か判定
        ''----------------------------------------------------------
        With destList

            ''----------------------------------------------------------
            '' 更新か、新規のデータが存在すれば更新インデックス配列に保存
            ''----------------------------------------------------------
            If intStartIndex <= .Count - 1 Then
                ' This is reached only when intStartIndex <= destList.Count - 1. Otherwise nothing
                ' is written and 0 is returned.
                For intIndex = intStartIndex To .Count - 1
                    ' Entries with any other edit flag are left untouched and take no slot in arr.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            '' 該当レコードのインデックスを保存
                            ReDim Preserve arr(intEditIndex)
                            '' 該当レコードのインデックスを保存
                            arr(intEditIndex) = intIndex
                            '' 更新対象数をインクリメント
                            intEditIndex = intEditIndex + 1
                    End Select
                Next

                ''----------------------------------------------------------
                '' 移送先データとの条件に一致したレコードが存在すれば更新
                ''----------------------------------------------------------
                If (intEditIndex > 0) Then
                    '' 移送元データが存在するだけループ
                    For Each item As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items with other edit flags are skipped without using up a
                        ' destination slot, so the pairing with arr moves on only when a
                        ' conversion happens.
                        Select Case item.EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Checked before converting so that arr(intMoveCount) is never
                                ' read past its last slot once every collected entry has been
                                ' filled.
                                If intMoveCount >= intEditIndex Then Exit For
                                ' The existing destination object is reused, but ConvertItem
                                ' replaces its TrackSetting and overwrites its EditFlag with the
                                ' converted source flag. Its TrackCounter is replaced only when
                                ' the source has one.
                                ConvertItem(source:=item, dest:=.Item(arr(intMoveCount)), IsMonochrome:=IsMonochrome)
                                intMoveCount = intMoveCount + 1
                        End Select
                    Next
                End If
            End If

        End With

        '' 移行完了件数を返す
        Return intMoveCount
    End Function

    '[Info]トラック情報の引き上げ
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any passed dest unchanged.
        If source Is Nothing Then Return Nothing

        '' 移送先が存在しなければインスタンスを生成する
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.CTrackInfo
        End If

        Dim i As Integer

        With dest

            ' The setting is always rebuilt as a new object because dest:=Nothing is passed.
            ' ConvertTrackSetting reads source members directly, so source.TrackSetting and its
            ' sub-objects must be present.
            .TrackSetting = ConvertTrackSetting(source:=source.TrackSetting, dest:=Nothing, IsMonochrome:=IsMonochrome)

            ' When the source has no counter, dest keeps whatever TrackCounter it already had,
            ' which is Nothing for a newly created track.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each counter list is a new collection, so entries held by a reused dest are
                    ' dropped. Elements are converted by index, which keeps their order.
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                             ConvertTypeCounter( _
                                 source:=source.TrackCounter.TotalCounterList(i), _
                                 dest:=Nothing _
                             ) _
                         )
                    Next
                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                             ConvertTypeCounter( _
                                 source:=source.TrackCounter.CopyCounterList(i), _
                                 dest:=Nothing _
                             ) _
                         )
                    Next
                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                             ConvertTypeCounter( _
                                 source:=source.TrackCounter.PrintCounterList(i), _
                                 dest:=Nothing _
                             ) _
                         )
                    Next
                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                             ConvertTypeCounter( _
                                 source:=source.TrackCounter.ScanFaxCounterList(i), _
                                 dest:=Nothing _
                             ) _
                         )
                    Next

                    ' Size counters go through ConvertSizeCounter instead of ConvertTypeCounter
                    ' because they carry a size code instead of a counter type.
                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                             ConvertSizeCounter( _
                                 source:=source.TrackCounter.TotalSizeCounterList(i), _
                                 dest:=Nothing _
                             ) _
                         )
                    Next
                End With
            End If

            ' The V421 and V66 edit flags are different enum types, so the value is mapped through
            ' Common.CCommon.GetEditFlag instead of being assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' dest is ByRef, so a Nothing passed by the caller is replaced with the new object in the
    ''' caller's variable, and the same object is returned.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            '[Info]パスワード使用の有無
            .EnableTrackPassword = source.EnableTrackPassword

            '[Info]パスワードの値
            .TrackPassword = source.TrackPassword

            '[Info]各項目の上限
            With .TotalPrint
                ' Only the limit fields are copied for each print and send item; everything else
                ' on these sub-objects keeps the V66 defaults.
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
                ' On a colour device, copy, scan and print get "All" whenever ColorPrint.IsPrint
                ' is true, "BlackOnly" when only BwPrint.IsPrint is true, and "Off" when neither
                ' is. Example: ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly"
                ' for all three.
                If IsMonochrome = False Then
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and print send follow only ColorSend.IsSend, giving "All" or
                    ' "BlackOnly" and never "Off".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device, copy, print and print send are always "All" whatever
                    ' the print flags say, while scan and fax send follow ColorSend.IsSend.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If

            End With
            ' Both custom patterns are always turned off; the source has no values that map to
            ' them here.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. The ByRef
    ''' parameter hands the new object back to the caller.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
                                            ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter _
                                            ) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but copies SizeCode and Count for a size counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
                                            ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter _
                                            ) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
