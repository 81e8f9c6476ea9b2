' Converts user-authentication track data from the V74 object model to the V613 model.
' CreateCollection builds a new V613 collection by converting every source item. MoveCollection
' instead writes converted data into existing destination items whose edit flag is Update or
' Appended, starting at a given index. Both go through ConvertItem, which copies the track setting
' via ConvertTrackSetting and rebuilds the counter lists via ConvertTypeCounter and
' ConvertSizeCounter. The application option and the monochrome flag pass unchanged down to
' ConvertTrackSetting, where together they decide whether "All" copy and print permissions become
' "BlackOnly".
Option Explicit On

Namespace V74toV613.UserAuth
Public Class CTrack
    ''' <summary>
    ''' 新規作成する
    ''' </summary>
    ''' <param name="sourceList">変換元の集合体</param>
    ''' <returns>作成された変換先集合体</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection _
                                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            , ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CTrackInfoCollection
        Dim destList As DataObjectV613.Device.UserAuth.CTrackInfoCollection

        '変換先集合体インスタンスの作成
        destList = New DataObjectV613.Device.UserAuth.CTrackInfoCollection()
        ' Each source item becomes one destination item, in source order, so the result has the
        ' same count as the source. A Nothing source item adds Nothing to the list, because
        ' ConvertItem returns Nothing for it.
        For Each sourceItem As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
            ' Nothing is passed as the destination, so ConvertItem always creates a fresh V613
            ' item here.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 上書きする
    ''' </summary>
    ''' <param name="sourceList">変換元の集合体</param>
    ''' <param name="destList">変換先の集合体</param>
    ''' <param name="intStartIndex">変換先の書き込み開始位置</param>
    ''' <returns>上書きした数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection _
                                               , ByRef destList As DataObjectV613.Device.UserAuth.CTrackInfoCollection _
                                               , ByVal intStartIndex As Integer _
                                               , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                               , ByVal IsMonochrome As Boolean) As Integer
        ' The array stays Nothing until the first writable slot is found. intCheckIndex counts the
        ' collected slots, and intMoveCount counts the slots filled so far.
        Dim arrDestIndex() As Integer = Nothing
        Dim intCheckIndex As Integer = 0
        Dim intMoveCount As Integer = 0

        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                'EditFlagがUpdate or Insertの移動先インデックスを求める
                For lngCounter As Integer = intStartIndex To .Count - 1
                    ' The edit flag checked here belongs to the existing V613 destination item.
                    ' Only Update and Appended mark it as a slot that may be overwritten; every
                    ' other item keeps its current content.
                    Select Case .Item(lngCounter).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                            'Update or Insertのものが見つかった場合配列の要素を拡張して格納する
                            ReDim Preserve arrDestIndex(intCheckIndex)
                            arrDestIndex(intCheckIndex) = lngCounter
                            intCheckIndex += 1
                        Case Else
                            'Update,Insert以外のものは何もしない
                    End Select
                Next lngCounter

                'EditFlagがUpdate or Insertのものが見つかっていた場合、上書きを行う
                If intCheckIndex > 0 Then
                    '同じ数だけデータの移し替えが行われる
                    For Each srcItem As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                        ' The filter here uses the V74 flags of the source item. Source items with
                        ' any other flag are skipped without using up a slot.
                        Select Case srcItem.EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered _
                               , DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended _
                               , DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Each source item flagged None, Insert or Delete fills the next
                                ' collected slot, in source order. Example: Count 5, start 1,
                                ' flags at 1..4 Update, None, Insert, Update gives slots {1, 3,
                                ' 4}; three qualifying items go to 1, 3 and 4, and 3 is returned.
                                ' Qualifying items beyond the last slot are not converted.
                                If intMoveCount >= intCheckIndex Then Exit For
                                ' The existing destination item is passed in, so it is updated in
                                ' place and the return value is not needed. Its EditFlag is
                                ' replaced by the one derived from the source item.
                                ConvertItem(srcItem, .Item(arrDestIndex(intMoveCount)), oAppOption, IsMonochrome)
                                intMoveCount += 1

                            Case Else
                                'None,Insert,Delete以外なんもしない
                        End Select
                    Next

                End If
            End If

        End With

        ' The result is at most the number of collected slots and at most the number of qualifying
        ' source items. It is 0 when no slot was found or when the start index is out of range.
        Return intMoveCount
    End Function


    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="source">変換元の項目</param>
    ''' <param name="dest">変換先の項目</param>
    ''' <returns>変換先の項目</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo _
                                       , ByVal dest As DataObjectV613.Device.UserAuth.CTrackInfo _
                                       , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                       , ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any given destination untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' The destination is created only when the caller passes none. In MoveCollection an
        ' existing item is reused instead.
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' Nothing is passed as the destination setting, so TrackSetting is always replaced by
            ' a new object rather than updated in place.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            ' When the source has no counter, the destination's current TrackCounter is left as it
            ' was.
            If source.TrackCounter IsNot Nothing Then
                ' A new counter object replaces any existing one, so no counter values from the
                ' previous destination survive.
                .TrackCounter = New DataObjectV613.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'TotalCounterList
                    Dim idx As Integer = 0
                    ' Each of the five lists is rebuilt from scratch by converting the source
                    ' elements one by one by index. An empty source list gives an empty
                    ' destination list.
                    .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idx), Nothing))
                    Next

                    'CopyCounterList
                    .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idx), Nothing))
                    Next

                    'PrintCounterList
                    .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idx), Nothing))
                    Next

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idx), Nothing))
                    Next

                    'TotalSizeCounterList
                    .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idx), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated between the two enum types by the shared helper, not
            ' copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is carried over as is, so a clear marked in the source
            ' reaches the converted item.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' トラック設定変換
    ''' </summary>
    ''' <param name="source">変換元設定</param>
    ''' <param name="dest">変換先設定</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting _
                                               , ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting _
                                               , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                               , ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a setting created here is also handed back to the caller through the
        ' argument as well as being returned.
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            ' The identity, name, password and stop fields are copied value for value, with no
            ' conversion.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            'TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'ColorSend
            .ColorSend.IsSend = source.ColorSend.IsSend

            ' The box limit carries both IsLimitOn/Limit and LimitOn/LimitValue pairs, and each is
            ' copied separately.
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

                ' The remapping applies only when the target is monochrome and the option
                ' BulkFunctionConvertTrueIsColor is False. Example: with IsMonochrome True and the
                ' option False, an EnableCopy2 of "All" becomes "BlackOnly", while any other value
                ' passes through. With IsMonochrome False, or with the option True, all three
                ' values are copied unchanged.
                If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                    'モノクロで設定値保持が Trueの 変換で保持されるオプションを渡されていた場合
                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        .EnableCopy2 = "BlackOnly"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If source.FunctionLimit.EnablePrint2 = "All" Then
                        .EnablePrint2 = "BlackOnly"
                    Else
                        'プリント設定が All の場合にカラー印刷が優先され処理できないため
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

                ' The scan and fax send permissions are outside the monochrome rule and are always
                ' copied as is.
                .EnableScan2 = source.FunctionLimit.EnableScan2

                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' タイプ別カウンタ(集計用)変換処理
    ''' </summary>
    ''' <param name="source">変換元の項目</param>
    ''' <param name="dest">変換先の項目</param>
    ''' <returns>変換先の項目</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
        ' The destination is created only when none is given, and dest is ByRef. Only the counter
        ' type and count are carried over.
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function


    ''' <summary>
    ''' 用紙サイズカウンタ(集計用)変換処理
    ''' </summary>
    ''' <param name="source">変換元の項目</param>
    ''' <param name="dest">変換先の項目</param>
    ''' <returns>変換先の項目</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter _
                                               , ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
        ' This mirrors ConvertTypeCounter but keys the count by paper size code instead of counter
        ' type.
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
