' Converts user-tracking (user counter) settings from the V74 data objects to the V64 data
' objects, either by building a new collection or by writing into existing destination entries.
' CreateCollection and MoveCollection both pass each source item to ConvertItem. ConvertItem
' copies the settings through ConvertTrackSetting and rebuilds every counter list through
' ConvertTypeCounter and ConvertSizeCounter. The same AppOption and monochrome flag are passed
' down the whole chain, and they only change how the copy, print and print-send function limits
' are carried over. Every method is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V74 = DRADEVIO.bt.psa.v4
Imports V64 = DRADEVIO.bt.psa.v4

Namespace V74toV64.UserAuth
    ''' <summary>
    ''' Has no fields; all conversion work happens in the Shared functions below.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' 設定（ユーザーカウンター）を新規作成
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V74.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V64.DataObjectV64.Device.UserAuth.CTrackInfoCollection
            ' 戻り値
            Dim objReturn As New V64.DataObjectV64.Device.UserAuth.CTrackInfoCollection

            ' Items are converted in source order, so the result has the same count and order as
            ' sourceList.
            For Each tmp As V74.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V64 item.
                ' A Nothing source item yields Nothing, which is still added, so positions stay
                ' aligned with the source.
                objReturn.Add(ConvertItem(tmp, Nothing, oAppOption, IsMonochrome))
            Next

            Return objReturn
        End Function
        ''' <summary>
        ''' 設定（ユーザーカウンター）集合を変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換後（出力）</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換元設定（ユーザーカウンター）数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V74.DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V64.DataObjectV64.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' Holds the indexes into destList of the entries that may receive converted data,
            ' grown one slot at a time as matches are found.
            Dim intUpdateArr As Integer() = Nothing
            Dim intUpdateCounter As Integer = 0
            Dim intSourceCounter As Integer = 0

            Dim index As Integer

            With destList
                ' An Exit Function here returns the Integer default of 0, so callers see zero
                ' items converted; this also covers an empty destList.
                If intStartIndex > .Count - 1 Then
                    ' 不正なインデックスを示す場合、処理を終える
                    Exit Function
                End If

                For index = intStartIndex To .Count - 1
                    ' Only destination entries flagged Modified are collected, and entries before
                    ' intStartIndex are never considered.
                    Select Case .Item(index).EditFlag
                        Case V64.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified, V64.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            '削除以外は有効なインデックスかチェック
                            ReDim Preserve intUpdateArr(intUpdateCounter)
                            intUpdateArr(intUpdateCounter) = index
                            intUpdateCounter += 1
                    End Select
                Next
            End With

            ' When there is no eligible destination slot, nothing is converted and 0 is returned.
            If intUpdateCounter <= 0 Then
                ' 有効な変換が存在しない場合は、処理を終える
                Exit Function
            End If

            ' Pairs the n-th Modified source item with the n-th collected destination index. For
            ' example, a destList of five with intStartIndex 1 and entries 2 and 4 Modified gives
            ' intUpdateArr {2, 4}. If the source holds three Modified items, the first two are
            ' written into entries 2 and 4, the third reaches the Exit For, and 2 is returned.
            For Each tmp As V74.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                Select Case tmp.EditFlag
                    Case V74.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified,
                         V74.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified,
                         V74.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' 有効な設定（ユーザーカウンター）なら・・・
                        If intSourceCounter >= intUpdateCounter Then Exit For
                        ' The destination item is converted in place, so ConvertItem's return
                        ' value is not needed here; it is the same object.
                        ConvertItem(tmp, destList.Item(intUpdateArr(intSourceCounter)), oAppOption, IsMonochrome)
                        intSourceCounter += 1
                End Select
            Next

            ' Gives the number of source items actually written, which is at most the number of
            ' eligible destination slots.
            Return intSourceCounter
        End Function

        ''' <summary>
        ''' 設定（ユーザーカウンター）を設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後（出力）</param>
        Public Shared Function ConvertItem(ByVal source As V74.DataObjectV74.Device.UserAuth.CTrackInfo,
                                           ByVal dest As V64.DataObjectV64.Device.UserAuth.CTrackInfo,
                                           ByVal oAppOption As AppOption.CAppOption,
                                           ByVal IsMonochrome As Boolean) As V64.DataObjectV64.Device.UserAuth.CTrackInfo
            ' A missing source produces Nothing instead of an item, and dest is not touched.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' CreateCollection passes Nothing here, while MoveCollection passes an existing item
            ' that is then overwritten field by field.
            If (dest Is Nothing) Then
                dest = New V64.DataObjectV64.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' The track setting is always rebuilt as a new object because Nothing is passed,
                ' so it replaces whatever dest held before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left as it was, so an
                ' existing destination item keeps its old counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New V64.DataObjectV64.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim index As Integer = 0

                        ' Each of the five counter lists is replaced with a new collection and
                        ' filled with newly created counters in source order, so no earlier
                        ' destination entries survive.
                        .TotalCounterList = New V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                        Next

                        .CopyCounterList = New V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                        Next

                        .PrintCounterList = New V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                        Next

                        .ScanFaxCounterList = New V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next

                        .TotalSizeCounterList = New V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped through the shared V74-to-V64 helper rather than copied
                ' directly, because the two enums belong to different versions.
                .EditFlag = Global.DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV64.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 設定（ユーザーカウンター）を設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後（出力）</param>
        Public Shared Function ConvertTrackSetting(ByVal source As V74.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As V64.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal oAppOption As AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) As V64.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a newly created setting is also handed back through the
            ' caller's variable, not just through the return value.
            If (dest Is Nothing) Then
                dest = New V64.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting()
            End If

            ' Source members are read directly, so source must not be Nothing. The nested
            ' TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit objects
            ' are written into as they already exist on dest; they are not created here.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                '総印刷枚数制限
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
                    ' The downgrade applies only when the target is monochrome and the option to
                    ' keep such functions as color is off. In every other case the three values
                    ' pass through unchanged.
                    If IsMonochrome AndAlso (Not oAppOption.BulkFunctionConvertTrueIsColor) Then
                        ' SUS代表機該当なし（カラー機）機能を白黒に変換した場合
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Only the exact value "All" is rewritten to "BlackOnly". Any other
                            ' value for copy, and likewise for print and print-send below, is
                            ' copied as it is.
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

                    ' The scan and fax-send limits are never affected by the monochrome setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2


                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' データカウンターを設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後（出力）</param>
        Public Shared Function ConvertTypeCounter(ByVal source As V74.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter

            ' A Nothing dest is replaced by a new counter, which is the only case used within this
            ' class because ConvertItem always passes Nothing.
            If dest Is Nothing Then
                dest = New V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter()
            End If

            ' Copies just the counter type and its count, so source must not be Nothing.
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズカウンターを設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後（出力）</param>
        Public Shared Function ConvertSizeCounter(ByVal source As V74.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            ' Called by ConvertItem with Nothing for every entry, so each size counter in the
            ' destination list is a new object.
            If dest Is Nothing Then
                dest = New V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter()
            End If

            ' Copies the size code and its count, one size counter per source entry.
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
