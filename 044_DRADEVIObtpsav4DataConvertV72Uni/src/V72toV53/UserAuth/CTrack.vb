' Converts V72 track information records into V53 records; each record holds a track setting,
' optional usage counters, an edit flag and a counter-clear flag. Records either become new V53
' objects appended to a fresh collection, or are written over existing V53 entries that are chosen
' by their edit flag. Both paths send each record through ConvertItem, which rebuilds the setting
' through ConvertTrackSetting and copies counters element by element through the two small counter
' converters. The monochrome flag and application options pass unchanged down to the setting
' conversion, where they can rewrite three function-limit values.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV53.Common

Namespace V72toV53.UserAuth
    ''' <summary>
    ''' 部数管理情報クラス
    ''' </summary>
    ''' <remarks>v51からの差分はpublic propertyとしては存在しないので、
    ''' v51以降の部数管理情報に変換する場合はv51用の変換クラスをそのまま使用すればよい</remarks>
    Public Class CTrack
        ''' <summary>
        ''' The output holds one entry per source entry, in source order. ConvertItem is given no
        ''' target, so each non-Nothing source entry becomes a newly created object, while a Nothing
        ''' source entry makes ConvertItem return Nothing and that value is what gets added. An
        ''' empty source yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            For Each trackInfo As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                dest.Add(ConvertItem(trackInfo, Nothing, oAppOption, IsMonochrome))
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Rewrites existing destList entries in place instead of adding new ones, and returns how
        ''' many were overwritten. Although destList is ByRef, the variable itself is never
        ''' reassigned; only the objects it holds change. Entries before intStartIndex are never
        ''' touched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer

            Dim index As Integer
            ' editList holds the destList indices of the targets in ascending order. It stays
            ' Nothing when no target is found, which is why it is read only when editFlagCount is
            ' above zero.
            Dim editList() As Integer = Nothing
            Dim editFlagCount As Integer = 0
            Dim moveCount As Integer = 0

            'v18で追加されたメンバを検索. v18で新規追加されたメンバは最後の要素から「Addexist」.EditFlag
            'を反転した後、 「Replace」.EditFlagで上書きされている・・・ような配置になっていることを期待。
            With destList
                ' The scan runs only when at least one entry lies at or after intStartIndex.
                ' Otherwise nothing is moved and 0 is returned.
                If intStartIndex < .Count Then
                    For index = intStartIndex To .Count - 1
                        ' Only Appended or Modified V53 entries qualify as targets. Example: with
                        ' five entries, intStartIndex 2 and the flags Appended, some other flag
                        ' and Modified at indices 2 to 4, editList ends as {2, 4} and
                        ' editFlagCount as 2.
                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per match, so editFlagCount always
                                ' equals its length.
                                ReDim Preserve editList(editFlagCount)
                                'コレクションのインデックスを保持する
                                editList(editFlagCount) = index
                                editFlagCount += 1
                        End Select
                    Next

                    'editFlagCount > 0は「Replace」以降に「Addexist」が集中していることが前提なので
                    'それ以外の配置になっている場合は出力XML生成も正しく行われないため、想定外エラーとなる
                    If editFlagCount > 0 Then
                        For Each info As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                            Select Case info.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Each source entry flagged none, create or delete overwrites
                                    ' the next collected target, in order. Entries with any other
                                    ' flag are skipped and use no target. Matching source entries
                                    ' left over once the targets run out are not written.
                                    If moveCount >= editFlagCount Then Exit For
                                    ' Continuing the example, source flags Appended, some other
                                    ' flag and Deleted write the first and third source entries
                                    ' into indices 2 and 4, leaving moveCount at 2. The return
                                    ' value is discarded because ConvertItem fills the given
                                    ' object itself, replacing its track setting and its edit
                                    ' flag, and also its counters when the source has them.
                                    ConvertItem(info, .Item(editList(moveCount)), oAppOption, IsMonochrome)
                                    moveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns 0 when the start index is past the end, when no target is found, or when no
            ' source entry carries a matching flag. The result is never larger than editFlagCount.
            Return moveCount
        End Function

        ''----------------------------------------------------------------------
        '' <概要>
        ''  部数管理情報クラスのパラメータを設定します.
        '' <引数>
        ''  dest   :変換先クラス
        ''  source :変換元クラス
        '' <戻り値>
        ''  変換済みクラス
        ''----------------------------------------------------------------------
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, _
                                           dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' With no dest a new object is created. Otherwise dest is updated in place and the
            ' same object is returned, which MoveCollection relies on.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' A new setting object replaces dest's current one every time, because
                ' ConvertTrackSetting is given Nothing as its target.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter block, dest keeps whatever TrackCounter it
                ' already had; a provided dest is not cleared.
                If Not source.TrackCounter Is Nothing Then

                    ' A fresh counter block replaces the old one, so counters from a previously
                    ' held dest object do not carry over here.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim cnt As Integer = 0

                        ' Each of the four type-counter lists is rebuilt from empty and filled by
                        ' copying the source list entry by entry in index order, so counts and
                        ' order match the source.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(cnt), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(cnt), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(cnt), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(cnt), Nothing))
                        Next

                        ' Size counters follow the same rebuild but go through ConvertSizeCounter,
                        ' which carries a size code instead of a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(cnt), Nothing))
                        Next
                    End With

                End If

                ' The edit flag is mapped to the V53 enumeration by CCommon.GetEditFlag rather
                ' than assigned directly, since source and target use separate enum types. The
                ' counter-clear flag passes through as is.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''----------------------------------------------------------------------
        '' <概要>
        ''  部数管理トラック設定クラスのパラメータを設定します.
        '' <引数>
        ''  dest   :変換先クラス
        ''  source :変換元クラス
        '' <戻り値>
        ''  変換済みクラス
        ''----------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                   oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, a newly created setting is also handed back through the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' Plain values are copied directly, while the print, limit and function-limit groups
            ' are written into the sub-objects dest already holds rather than being replaced.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' プリント回数 
                With .TotalPrint
                    ' Each print group copies IsLimitOn and Limit; the black-and-white and colour
                    ' groups also copy IsPrint.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' プリント回数(BW)
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit

                End With

                ' プリント回数(Color)
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' カラー送信回数(他の項目と異なり、Limit/LimitOnが存在しない)
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' 箱数(PageCount)
                With .BoxNumberLimit
                    ' BoxNumberLimit carries both the IsLimitOn/Limit pair and the
                    ' LimitOn/LimitValue pair, and all four values are copied independently.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' 機能制限
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb 'V40
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput 'V40
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' Because of AndAlso, oAppOption is read only for monochrome conversions, so
                    ' for colour devices it is not dereferenced here.
                    If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        'monochromeかつBulkFunctionConvertTrueIsColor=Falseの場合のみ、FunctionLimitの内部変換を行う(V30からの移植)
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' Without the monochrome rewrite, the three values pass through exactly as
                        ' they are in the source.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send permissions are copied unchanged in both branches, since
                    ' the monochrome rewrite covers only copy, print and print-send.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count onto dest, creating dest when it is Nothing; the ByRef
        ''' parameter also returns that new object to the caller's variable. ConvertItem passes
        ''' Nothing on every call, so each call there yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, but the counter is keyed by size code
        ''' instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
