' Converts track (department) records from the V53 user-auth data objects into their V521
' equivalents. CreateCollection builds a new V521 list by converting every source item.
' MoveCollection instead overwrites chosen existing entries of a V521 list in place. Both go
' through ConvertItem, which delegates to ConvertTrackSetting for the settings and to
' ConvertTypeCounter and ConvertSizeCounter for each counter entry. The IsMonochrome flag and the
' application option are passed down unchanged until ConvertTrackSetting, the only place they
' affect the output.
Option Strict Off
Option Explicit On

Imports DOV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DOV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports CDCT2V521Common = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports CDCT2V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DCT2V521 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV521

Namespace V53toV521.UserAuth
''' <summary>
''' Trackの変換クラス
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' コレクション単位の生成
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <param name="IsMonochrome">コレクトモノクロ区分</param>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DOV53.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DOV521.CTrackInfoCollection

        ' Each source item is converted into a fresh V521 object because Nothing is passed as the
        ' destination, and source order is kept. An empty source list gives an empty result, and a
        ' Nothing element in the source becomes a Nothing entry in the result.
        Dim destList As New DOV521.CTrackInfoCollection

        For Each sourceItem As DOV53.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' コレクション単位の移送
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">変換先リスト</param>
    ''' <param name="intStartIndex">変換先リストの挿入開始位置</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <param name="IsMonochrome">コレクトモノクロ区分</param>
    ''' <returns>実施件数</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DOV53.CTrackInfoCollection, _
                                                    ByRef destList As DOV521.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer
        ' Holds the positions in destList whose entries may be overwritten. It stays Nothing until
        ' the first match and is grown one slot at a time.
        Dim intTargetIndex As Integer()
        Dim intIndex As Integer
        intTargetIndex = Nothing

        ' EditFlagがNewの数をカウント
        intIndex = 0
        ' Counts the destination entries actually overwritten; this count is the function's return
        ' value.
        Dim intCount As Integer = 0
        With destList
            ' Nothing is copied and 0 is returned unless intStartIndex is at most the last index of
            ' destList, so an empty list or a start past the final element leaves destList
            ' unchanged.
            If intStartIndex < .Count Then
                ' The first pass only records which destination entries qualify, from
                ' intStartIndex to the end; nothing is written yet.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case CDCT2V521Common.EEditFlag.Modified, CDCT2V53Common.EEditFlag.Registered
                            ' 変換しないケースが該当
                            ReDim Preserve intTargetIndex(intIndex)
                            intTargetIndex(intIndex) = i
                            intIndex = intIndex + 1
                    End Select
                Next

                ' EditFlagがNewの数だけ、データをセット
                If intIndex > 0 Then
                    ' The second pass pairs qualifying source items, in order, with the recorded
                    ' destination positions; source items with any other EditFlag are skipped
                    ' without using a slot.
                    For Each sourceItem As DOV53.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case CDCT2V53Common.EEditFlag.Registered, CDCT2V53Common.EEditFlag.Modified, CDCT2V53Common.EEditFlag.Deleted
                                ' Once every recorded slot is filled, the remaining source items
                                ' are dropped rather than appended.
                                If intCount >= intIndex Then Exit For
                                ' The existing destination object is passed in and filled in
                                ' place, so the return value is not needed.
                                ConvertItem(sourceItem, .Item(intTargetIndex(intCount)), oAppOption, IsMonochrome)
                                intCount = intCount + 1
                        End Select
                    Next
                End If
            End If
        End With

        ' For example, with destList.Count = 5, intStartIndex = 2 and qualifying entries at 2 and
        ' 4, intTargetIndex = {2, 4}. If three source items qualify, the first two overwrite
        ' entries 2 and 4, the third hits Exit For, and 2 is returned.
        Return intCount

    End Function

    ''' <summary>項目単位の変換</summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <param name="IsMonochrome">コレクトモノクロ区分</param>
    Public Overloads Shared Function ConvertItem _
        (ByVal source As DOV53.CTrackInfo, ByVal dest As DOV521.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DOV521.CTrackInfo

        Dim Index As Integer

        ' A Nothing source yields Nothing and leaves any supplied destination unchanged.
        If source Is Nothing Then Return Nothing
        ' When no destination is supplied, a new V521 object is created and returned; otherwise
        ' the caller's object is modified and returned.
        If dest Is Nothing Then dest = New DOV521.CTrackInfo

        With dest

            ' Nothing is passed as the destination, so TrackSetting is always replaced by a newly
            ' built object and nothing of the old setting is kept.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
            ' When the source has no TrackCounter, the destination's existing TrackCounter is left
            ' as it was. A reused destination therefore keeps its old counters.
            If Not source.TrackCounter Is Nothing Then

                ' A new counter object is created, so the lists below hold only the converted
                ' source entries and never any older ones.
                .TrackCounter = New DOV521.Parameter.CTrackCounter

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' トータルカウンター
                    Index = 0
                    .TotalCounterList = New DOV521.Parameter.CTypeCounterCollection
                    ' Each source list is read through Count directly, so it must not be Nothing
                    ' here. An empty list gives an empty destination list.
                    For Index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(Index), Nothing))
                    Next

                    ' コピーカウンター
                    .CopyCounterList = New DOV521.Parameter.CTypeCounterCollection
                    For Index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(Index), Nothing))
                    Next

                    ' プリントカウンター
                    .PrintCounterList = New DOV521.Parameter.CTypeCounterCollection
                    For Index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(Index), Nothing))
                    Next

                    ' スキャン・ファックスカウンター
                    .ScanFaxCounterList = New DOV521.Parameter.CTypeCounterCollection
                    For Index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(Index), Nothing))
                    Next

                    ' 総枚数（サイズ別）カウンター
                    .TotalSizeCounterList = New DOV521.Parameter.CSizeCounterCollection
                    For Index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(Index), Nothing))
                    Next

                End With

            End If
            ' The edit flag goes through the shared mapping helper because the V53 and V521 enums
            ' are separate types.
            .EditFlag = DCT2V521.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' CTrackSettingの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Overloads Shared Function ConvertTrackSetting _
        (ByVal source As DOV53.Parameter.CTrackSetting, ByRef dest As DOV521.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DOV521.Parameter.CTrackSetting

        ' dest is ByRef, so a caller passing a variable gets the new object in that variable as
        ' well as in the return value.
        If dest Is Nothing Then dest = New DOV521.Parameter.CTrackSetting

        With dest

            ' Identity, name and password fields are copied unchanged, with no conversion.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' Each nested source block (TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' BoxNumberLimit, FunctionLimit) is read without a Nothing check.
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

                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ' The values are downgraded only for a monochrome device when the option is False.
                ' For example, with IsMonochrome = True and BulkFunctionConvertTrueIsColor =
                ' False, an EnableCopy2 of "All" becomes "BlackOnly", while any other value is
                ' copied as is. In every other case the three values pass through unchanged.
                If IsMonochrome = True _
                AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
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
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If
                ' Scan and fax-send values are not colour-dependent here and are copied the same
                ' way regardless of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' CTypeCounterの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Overloads Shared Function ConvertTypeCounter _
        (ByVal source As DOV53.Parameter.CTypeCounter, ByRef dest As DOV521.Parameter.CTypeCounter) As DOV521.Parameter.CTypeCounter

        ' Copies the counter type and count. The result is a new object whenever dest is Nothing,
        ' which is how ConvertItem always calls it.
        If dest Is Nothing Then dest = New DOV521.Parameter.CTypeCounter

        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest

    End Function

    ''' <summary>
    ''' CSizeCounterの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Overloads Shared Function ConvertSizeCounter _
        (ByVal source As DOV53.Parameter.CSizeCounter, ByRef dest As DOV521.Parameter.CSizeCounter) As DOV521.Parameter.CSizeCounter

        ' Copies the size code and count, creating the destination when none is given.
        If dest Is Nothing Then dest = New DOV521.Parameter.CSizeCounter

        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest

    End Function

End Class
End Namespace
