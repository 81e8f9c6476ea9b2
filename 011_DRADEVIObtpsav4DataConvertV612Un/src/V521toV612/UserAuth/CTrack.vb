' Converts V521 user-auth track records, which hold settings and usage counters, into V612
' objects. CreateCollection builds a new V612 collection from every source item. MoveCollection
' instead writes source items into existing destination entries that are flagged Appended or
' Modified, starting at a given index. Both route each record through ConvertItem, which hands the
' settings to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome passes down unchanged to ConvertTrackSetting, where it decides whether "BlackOnly"
' print restrictions are kept.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace V521toV612.UserAuth

    Public Class CTrack
        '-----------------------------------------------------
        ' NAME : CreateCollection
        ' PARAM: sourceList - コピー元
        ' DESC : コピー元のコレクションを変換して返す
        Public Shared Function CreateCollection _
        (ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
         ByVal IsMonochrome As Boolean) As CTrackInfoCollection

            ' ConvertItem gets Nothing as its destination, so it allocates a new V612 object for
            ' each item; an empty source gives an empty collection.
            Dim destList As New CTrackInfoCollection

            For Each Item As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                ' A Nothing source item makes ConvertItem return Nothing, and that value is passed
                ' to Add as it is.
                destList.Add(ConvertItem(Item, Nothing, _
                             IsMonochrome))
            Next Item
            Return destList

        End Function
        'コレクションの移動*******************************************************************
        Public Shared Function MoveCollection _
        (ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
         ByRef destList As CTrackInfoCollection, _
         ByVal intStartIndex As Integer, _
         ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim j As Integer
            ' The array grows by one element per qualifying slot through ReDim Preserve and stays
            ' Nothing when no slot qualifies; j is its length.
            Dim intDestIndex() As Integer = Nothing
            '追加or更新のコレクションの数
            j = 0
            'ソース上の更新件数（移動した件数）
            Dim intCount As Integer = 0

            With destList
                '移動元のインデックスを集める
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To (.Count - 1)
                        ' Only Appended or Modified entries become targets. Example: flags at
                        ' indices 0 to 3 of Registered, Appended, Registered, Modified with
                        ' intStartIndex 1 give intDestIndex = {1, 3} and j = 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intDestIndex(j)
                                intDestIndex(j) = i
                                j = j + 1
                        End Select
                    Next i

                    '追加or更新のデータが存在する場合
                    If j > 0 Then
                        'リスト移動を行う
                        For Each objItem As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                            ' Only source items flagged Registered, Appended or Modified are
                            ' moved, in source order; items with any other flag are skipped and
                            ' use no slot.
                            Select Case objItem.EditFlag
                                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once the collected slots are used up, the remaining source
                                    ' items are not moved. The return value is dropped because the
                                    ' slot's object is changed in place.
                                    If intCount >= j Then Exit For
                                    ' The k-th qualifying source item overwrites the k-th
                                    ' collected slot. In the example above, the first two
                                    ' qualifying source items go to indices 1 and 3.
                                    ConvertItem(objItem, .Item(intDestIndex(intCount)), IsMonochrome)
                                    intCount = intCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Number of slots written: the qualifying source items, up to the collected slots.
            Return intCount
        End Function
        'シングルデータ*********************************************************************
        Public Shared Function ConvertItem _
        (ByVal source As DataObjectV521.Device.UserAuth.CTrackInfo, _
         ByVal dest As CTrackInfo, _
         ByVal IsMonochrome As Boolean) As CTrackInfo

            Dim index As Integer

            ' A Nothing source returns Nothing and leaves any given destination untouched.
            If source Is Nothing Then Return Nothing
            ' A Nothing destination is the CreateCollection path; otherwise the existing slot
            ' object from MoveCollection is updated in place.
            If dest Is Nothing Then dest = New CTrackInfo
            With dest
                ' Nothing is passed as the destination, so a new setting object is always built
                ' and replaces whatever setting dest already held.
                .TrackSetting = ConvertTrackSetting _
                                (source.TrackSetting, _
                                  Nothing, IsMonochrome)
                '--------------------------------------------
                '2006/01/17
                If Not source.TrackCounter Is Nothing Then
                    ' The counter object is replaced only when the source has one; otherwise dest
                    ' keeps its previous TrackCounter, which for a new object is whatever
                    ' CTrackCounter starts with.
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'ト－タルカウンタリスト
                        index = 0
                        ' Each counter list is rebuilt from scratch rather than merged, and each
                        ' element is converted into a new object. An empty source list gives an
                        ' empty list here.
                        .TotalCounterList = New CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter _
                                (source.TrackCounter.TotalCounterList.Item(index), Nothing))
                        Next

                        'コピーカウンタリスト
                        .CopyCounterList = New CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter _
                                (source.TrackCounter.CopyCounterList.Item(index), Nothing))
                        Next

                        'プリントカウンタリスト
                        .PrintCounterList = New CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter _
                                (source.TrackCounter.PrintCounterList.Item(index), Nothing))
                        Next

                        'スキャン/FAXカウンタリスト
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter _
                                (source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next

                        '用紙サイズ別カウント
                        'Total----------------------------------------------------
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Paper-size counters use ConvertSizeCounter and keep the source order,
                        ' like the type-counter lists above.
                        For index = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter _
                              (source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next
                    End With
                End If

                ' The edit flag goes through the shared GetEditFlag helper rather than being
                ' assigned directly, because the source and destination flags belong to different
                ' version enums.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest


        End Function
        ''' <summary>
        ''' Copies a V521 track setting field by field into dest. When dest is Nothing, a new object
        ''' is created; because dest is ByRef, that object is also assigned back to the caller's
        ''' variable as well as returned. The nested groups such as TotalPrint and FunctionLimit are
        ''' reached through dest's own properties and are not created here.
        ''' </summary>
        Public Shared Function ConvertTrackSetting _
        (ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As CTrackSetting, _
        ByVal IsMonochrome As Boolean) As CTrackSetting


            If dest Is Nothing Then dest = New CTrackSetting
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
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    'モノクロの印刷してはいけない種別は選択不可、保存してはいけない種別については特に考慮を行わない
                    '印刷種別
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'BlackOnley→ALL（移行）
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
                    ' The scan and fax-send types are copied whatever the value of IsMonochrome,
                    ' since only the print-type values are remapped above.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                'コピー独自画面パターン
                With .CopyCustomPattern
                    ' The copy custom screen pattern is not taken from the source; it is always
                    ' switched off in the converted setting.
                    .IsEnable = False
                End With
                'スキャン独自画面パターン
                With .ScanCustomPattern
                    ' The scan custom screen pattern is also always switched off, whatever the
                    ' source held.
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function
        'ト－タルカウンタ************************************************************************
        Public Shared Function ConvertTypeCounter _
        (ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
         ByRef dest As CTypeCounter) As CTypeCounter
            ' Uses the same pattern as ConvertSizeCounter: it fills a given dest or a new one,
            ' writes a new one back through ByRef, and copies the counter type and count.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        'サイズ別***************************************************************************
        Public Shared Function ConvertSizeCounter _
        (ByVal source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
         ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
