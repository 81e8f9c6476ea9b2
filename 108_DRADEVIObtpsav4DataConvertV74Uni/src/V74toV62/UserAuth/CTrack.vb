' Converts user-authentication tracking records from the V74 data object model into the V62 model.
' CreateCollection builds a new V62 list. MoveCollection overwrites existing Appended or Modified
' entries of a V62 list in place. Both route each item through ConvertItem, which uses
' ConvertTrackSetting for the settings and ConvertTypeCounter and ConvertSizeCounter for the
' counters. IsMonochrome and oAppOption are passed down to the function-limit step, where colour
' "All" permissions may become "BlackOnly". Every member is Shared and no fields exist, so calls
' share no state.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V74toV62.UserAuth
Public Class CTrack
    ''' <summary>
    ''' DataObjectV74 から作成した DataObjectV62 オブジェクトの作成
    ''' </summary>
    ''' <param name="sourceList">生成元のオブジェクト</param>
    ''' <returns>生成した DataObejctV62 オブジェクト</returns>
    Public Shared Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.CTrackInfoCollection
        ' Each source item becomes a newly created V62 item because ConvertItem receives Nothing
        ' as dest; items keep source order.
        Dim destList As New V62.Device.UserAuth.CTrackInfoCollection()
        For Each oSource As V74.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(oSource, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 指定コレクションのデータ移動。
    ''' </summary>
    ''' <param name="sourceList">移動元のオブジェクト。ここに更新したいユーザー情報を格納しておく。不要な情報は EditFlag = Reference とする</param>
    ''' <param name="destList">移動先のオブジェクト。</param>
    ''' <param name="intStartIndex">移動先の検索開始インデックス（この場所からユーザーサーチ）</param>
    ''' <returns>移動数（EditFlag = Add or Modify 分）</returns>
    ''' <remarks>
    ''' 移動数は呼び出し元で、自分のコレクションオブジェクトに登録してほしい
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection, ByRef destList As V62.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                          ByVal IsMonochrome As Boolean) As Integer
        ' intIndexList holds the dest indexes that may be overwritten and intCounter its length.
        ' intIndex counts the slots used so far and is also the return value.
        Dim intIndexList() As Integer = Nothing
        Dim intCounter As Integer = 0
        Dim intIndex As Integer = 0
        Dim intMoveCounter As Integer = 0
        ' destList itself is never reassigned, since items are changed in place through this
        ' alias. Setting destList2 to Nothing at the end only clears the local variable.
        Dim destList2 As V62.Device.UserAuth.CTrackInfoCollection = destList

        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If intStartIndex <= destList2.Count - 1 Then     '移動先は1件以上である
            ' Only dest entries already flagged Appended or Modified, from intStartIndex to the
            ' end, count as slots. Example: dest flags Registered, Appended, Modified, Appended
            ' with intStartIndex 1 give slots 1, 2 and 3.
            For i As Integer = intStartIndex To destList2.Count - 1
                If destList2.Item(i).EditFlag = V62.Device.Common.CEnumDefine.EEditFlag.Appended OrElse destList2.Item(i).EditFlag = V62.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' The array grows by one element per match, so it stays Nothing until the
                    ' first match.
                    ReDim Preserve intIndexList(intCounter)
                    intIndexList(intCounter) = i
                    intCounter = intCounter + 1
                End If
            Next

            ' When no slot is found, sourceList is never read and 0 is returned.
            If intCounter > 0 Then          '移動できるものがある
                For Each oSource As V74.Device.UserAuth.CTrackInfo In sourceList
                    Select Case oSource.EditFlag
                        Case V74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             V74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             V74.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' Each Add, Modify or Delete source takes the next collected slot, in
                            ' order. Reference items use no slot. Qualifying items beyond the
                            ' last slot are not converted.
                            If intIndex >= intCounter Then Exit For
                            ' Continuing the example, sources Modified, Registered, Deleted write
                            ' source 0 into dest 1 and source 2 into dest 2, and 2 is returned;
                            ' dest 3 is left as it was. The dest object is filled in place, so
                            ' ConvertItem's return value is not needed.
                            ConvertItem(oSource, destList2.Item(intIndexList(intIndex)), oAppOption, IsMonochrome)
                            intIndex = intIndex + 1
                        ' Registered sources, and any flag without a Case here, are neither
                        ' converted nor given a slot.
                        Case V74.Device.Common.CEnumDefine.EEditFlag.Registered
                            '処理不要
                    End Select
                Next
            End If
        End If
        destList2 = Nothing

        Return intIndex
    End Function

    ''' <summary>
    ''' DataObjectV74.UserAuth から DataObjectV62.UserAuth への変換
    ''' </summary>
    ''' <param name="source">生成元のオブジェクト</param>
    ''' <param name="dest">生成先のオブジェクト</param>
    ''' <returns>生成先のオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As V74.Device.UserAuth.CTrackInfo, ByVal dest As V62.Device.UserAuth.CTrackInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                       ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any given dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        ' A dest passed in, as MoveCollection does, is updated and returned as the same object;
        ' otherwise a new one is created.
        If dest Is Nothing Then
            dest = New V62.Device.UserAuth.CTrackInfo()
        End If
        With dest
            ' Nothing is passed as dest, so TrackSetting is always replaced by a new V62 object
            ' rather than merged into the existing one. source.TrackSetting is dereferenced there
            ' and must not be Nothing.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
            ' Without a source TrackCounter, dest keeps whatever TrackCounter it already had. With
            ' one, dest's counter is replaced by a new object.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New V62.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    '　TotalCounterList取得
                    Dim i As Integer = 0
                    ' Each of the five counter lists is rebuilt from empty in source order, so
                    ' counts held by an earlier dest are dropped. Every source list is read
                    ' through Count and must not be Nothing.
                    .TotalCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    '　CopyCounterList取得
                    .CopyCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    '　PrintCounterList取得
                    .PrintCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    '　ScanFaxCounterList取得
                    .ScanFaxCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    '　TotalSizecounterList取得
                    .TotalSizeCounterList = New V62.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag goes through Common.CCommon.GetEditFlag because the V74 and V62
            ' EEditFlag enumerations are separate types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' DataObjectV74 から DataObjectV62 への変換
    ''' </summary>
    ''' <param name="source">生成元のオブジェクト</param>
    ''' <param name="dest">生成先のオブジェクト</param>
    ''' <returns>生成先のオブジェクト</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As V74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V62.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                               ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a newly created object is also written back to the caller's variable.
        ' ConvertItem passes the literal Nothing, so there only the return value carries it.
        If dest Is Nothing Then
            dest = New V62.Device.UserAuth.Parameter.CTrackSetting()
        End If
        ' Nested groups such as TotalPrint, BwPrint, ColorSend, BoxNumberLimit and FunctionLimit
        ' are filled on the objects dest already holds rather than replaced. source and each of
        ' its groups are dereferenced directly.
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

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

            ' Only IsSend is copied for ColorSend.
            .ColorSend.IsSend = source.ColorSend.IsSend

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
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                ' The narrowing applies only when IsMonochrome is True and
                ' BulkFunctionConvertTrueIsColor is False. Because of AndAlso, oAppOption is read
                ' only when IsMonochrome is True. Example: EnableCopy2 "All" becomes "BlackOnly".
                ' Any other value, and every value in the Else branch, is copied as is.
                If (IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False) Then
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

                ' Scan and fax-send permissions are copied unchanged in both branches.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CTypeCounter の変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V62.Device.UserAuth.Parameter.CTypeCounter) As V62.Device.UserAuth.Parameter.CTypeCounter
        ' Like ConvertTrackSetting, dest is ByRef. The callers in this class pass Nothing, so a
        ' new counter is created each time.
        If dest Is Nothing Then
            dest = New V62.Device.UserAuth.Parameter.CTypeCounter()
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' CSizeCounter の変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V62.Device.UserAuth.Parameter.CSizeCounter) As V62.Device.UserAuth.Parameter.CSizeCounter
        ' Only SizeCode and Count are copied, and source must not be Nothing.
        If dest Is Nothing Then
            dest = New V62.Device.UserAuth.Parameter.CSizeCounter()
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
