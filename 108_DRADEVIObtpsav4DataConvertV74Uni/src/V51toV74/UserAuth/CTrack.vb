' Converts user-authentication track data from the V51 data objects into their V74 counterparts.
' CreateCollection builds a new V74 collection by running ConvertItem on each source entry.
' MoveCollection instead writes converted source entries over chosen entries already in a V74
' collection. ConvertItem does the per-track work: it hands settings to ConvertTrackSetting and
' rebuilds every counter list through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome
' flag is passed down unchanged to ConvertTrackSetting, the only place where it alters a value.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V51toV74.Common

Namespace V51toV74.UserAuth
    ''' <summary>
    ''' All members are Shared and the class holds no fields, so it keeps no state between calls and
    ''' is used without an instance.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' CTrackInfoのコレクションを生成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection
            ' Entries are added in source order, one per source item, so an empty source gives an
            ' empty collection. ConvertItem returns Nothing for a Nothing item, and that value is
            ' what gets added.
            Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection
            For Each s As DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(s, Nothing, IsMonochrome))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' CTrackInfoコレクションの移送
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' intUpdateIndex holds the destination positions chosen in the first pass. It starts
            ' as Nothing and grows one element at a time through ReDim Preserve, with
            ' intUpdateIndexCount as its length. intUpdateCount counts the converted items and is
            ' the return value.
            Dim intUpdateIndex() As Integer = Nothing
            Dim intUpdateIndexCount As Integer = 0
            Dim intUpdateCount As Integer = 0
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' The scan starts at intStartIndex, so entries before it are never overwritten.
                ' Example: with five destination entries, intStartIndex 2 and entries 2 and 4
                ' flagged Modified, intUpdateIndex becomes {2, 4}.
                For i As Integer = intStartIndex To destList.Count - 1
                    'UPDATEか新規のUPDATE対象のみ取り出す
                    Select Case destList(i).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intUpdateIndex(intUpdateIndexCount)
                            intUpdateIndex(intUpdateIndexCount) = i
                            intUpdateIndexCount += 1
                    End Select
                Next
                ' When no destination entry qualifies, the source list is not walked at all and 0
                ' is returned.
                If intUpdateIndexCount > 0 Then
                    For Each s As DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
                        Select Case s.EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Source entries flagged Create, Update or NoChange are paired in
                                ' order with the collected destination slots: the nth such source
                                ' overwrites the nth Update or UpdNew entry. Other source entries
                                ' use up no slot. Qualifying items beyond the last slot are not
                                ' converted.
                                If intUpdateCount >= intUpdateIndexCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed here. Continuing the example, the
                                ' first qualifying source overwrites entry 2 and the second
                                ' overwrites entry 4; a third is stopped by the check above, and 2
                                ' is returned.
                                ConvertItem(s, destList(intUpdateIndex(intUpdateCount)), IsMonochrome)
                                intUpdateCount += 1
                        End Select
                    Next
                End If
            End If
            ' The caller learns how many destination entries were overwritten. This is never more
            ' than the number of slots found in the first pass.
            Return intUpdateCount
        End Function
        ''' <summary>
        ''' CTrackInfo変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo,
                                           ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing even when a dest was supplied, and that dest is
            ' left untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' dest is ByVal, so a new object created here reaches the caller only through the
            ' return value.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CTrackInfo
            End If
            ' TrackSetting is always replaced by a freshly built object because Nothing is passed
            ' as its dest, so a setting already on a reused dest is not kept.
            With dest
                'Track設定
                '-------------------------------------------------------------------------------------------------------------------
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                'Trackカウンター
                '-------------------------------------------------------------------------------------------------------------------
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'Total カウンターリスト取得
                        Dim cnt As Integer = 0  'ループカウンタ
                        ' Each of the five counter lists is created anew and filled in source
                        ' order with one converted entry per source entry, so no earlier
                        ' destination counters survive and an empty source list gives an empty
                        ' list.
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(cnt), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(cnt), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(cnt), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(cnt), Nothing))
                        Next
                        'Size カウンターリスト取得
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies a size code
                        ' where the other four lists copy a counter type.
                        For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(cnt), Nothing))
                        Next
                    End With
                End If
                ' The V74 edit flag is whatever CCommon.GetEditFlag returns for the source flag.
                ' IsExecuteCounterClear is copied as is.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' CTrackSetting変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so an object created here is also written back to the caller's
            ' variable. ConvertItem passes Nothing, so every call from there builds a new setting.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                'Track設定
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                '全色プリント回数
                With .TotalPrint
                    ' TotalPrint copies only Limit and IsLimitOn, while BwPrint and ColorPrint
                    ' below also copy IsPrint. ColorSend copies only IsSend.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'モノクロプリント回数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラープリント回数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '色印字制限
                .ColorSend.IsSend = source.ColorSend.IsSend
                'BOX数
                With .BoxNumberLimit
                    ' BoxNumberLimit copies two pairs of values, IsLimitOn with Limit and LimitOn
                    ' with LimitValue.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'FunctionLimit取得
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput  'アドレスの手動入力
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb    'ScanToUSB
                    '購入オプションの有効/無効
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice 'PSAPC認証装置
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint 'MobilePRINT
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead 'ExternalStorageRead（USB read）
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser 'WebBrowser
                    '機能制限
                    If IsMonochrome = False Then
                        ' When the device is not monochrome, the copy, print and print-send modes
                        ' are copied as they are.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device a BlackOnly restriction on copy, print or
                        ' print-send is widened to All, and any other value passes through.
                        ' Example: an EnablePrint2 of BlackOnly becomes All when IsMonochrome is
                        ' True and stays BlackOnly when it is False.
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' The scan and fax-send modes are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                'CPL
                '-------------------------------------------------------------------------------------------------------------------
                .CopyCustomPattern.IsEnable = False
                ' Custom patterns are never carried over. The copy pattern just above and this
                ' scan pattern are both disabled for every converted track, whatever the source
                ' holds.
                .ScanCustomPattern.IsEnable = False
            End With
            Return dest
        End Function
        ''' <summary>
        ''' CTypeCounter変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            ' Both callers in this class pass Nothing, so a new counter is built each time. A
            ' supplied dest would be overwritten, written back through ByRef and also returned.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType   '認証カウンター：印刷プロセス種別
                .Count = source.Count   'カウンタ値
            End With
            Return dest
        End Function
        ''' <summary>
        ''' CSizeCounter変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            ' ConvertItem passes Nothing here too, so each size counter in the rebuilt list is a
            ' new object holding the source's size code and count.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode   'サイズコード
                .Count = source.Count   'カウンタ値
            End With
            Return dest
        End Function
    End Class
End Namespace
