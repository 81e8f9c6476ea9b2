' Converts V51 account track data, made of a track's settings and its usage counters, into V63
' objects. CreateCollection builds a new list, and MoveCollection writes into existing V63 slots.
' Both send each entry through ConvertItem, which rebuilds the settings through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' IsMonochrome flag is passed down unchanged to ConvertTrackSetting, where it decides how the
' colour-related function limits are carried over.
Namespace V51toV63.UserAuth
    Public Class CTrack
        '--------------------------------------------------------------------------------*
        '* 機能：V51連携データクラスをV63連携データクラスに変換する
        '*
        '* 引数：sourceList - V51連携データクラス
        '*       IsMonochrome - カラー非搭載機の場合にTrue
        '* 戻値：CTrackInfoCollection - V63連携データクラス
        '--------------------------------------------------------------------------------*
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection

            ' One V63 entry per source entry, in source order; each is built fresh because Nothing
            ' is passed as dest.
            Dim destList As New DataObjectV63.Device.UserAuth.CTrackInfoCollection
            'V51変換処理
            For Each source As DataObjectV51.Device.UserAuth.CTrackInfo In sourceList

                ' A Nothing source item makes ConvertItem return Nothing, and that Nothing is what
                ' gets added.
                destList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        '--------------------------------------------------------------------------------*
        '* 機能：V51連携データクラスをV63連携データクラスに変換する
        '*
        '* 引数：sourceList - V51連携データクラス
        '*       destList - V63連携データクラス
        '*       intStartIndex - データ移送開始序数
        '*       IsMonochrome - カラー非搭載機の場合にTrue
        '     Return Value - データ移送した序数を表すInteger 戻り値
        '--------------------------------------------------------------------------------*
        Public Shared Function MoveCollection( _
                            ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer, _
                            ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim intDataCount As Integer = 0
            Dim intIndex As Integer = 0
            ' Collects the positions of reusable dest slots in ascending order; intDataCount is
            ' its length, and intIndex counts the slots filled and is also the return value.
            Dim intAdvance() As Integer = Nothing
            ' Runs only when intStartIndex is at most Count - 1. Otherwise nothing is converted and
            ' 0 is returned.
            With destList
                '追加可能個数チェック処理
                If intStartIndex <= .Count - 1 Then
                    'データ数=新規データ
                    For i = intStartIndex To .Count - 1
                        ' Here slots flagged Appended or Registered are reused, unlike the address
                        ' conversion, which reuses Appended or Deleted slots; other slots are left
                        ' as they are.
                        Select Case (destList.Item(i).EditFlag)
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered

                                ReDim Preserve intAdvance(intDataCount)
                                intAdvance(intDataCount) = i
                                intDataCount += 1
                        End Select

                    Next

                    '新規データが存在する場合
                    If intDataCount > 0 Then
                        ' The n-th source entry flagged Appended, Modified or Registered fills the
                        ' n-th collected slot, and others are skipped. For example, with slots {1,
                        ' 3} and sources flagged Registered, Deleted, Modified and Appended, the
                        ' first fills slot 1, the second is skipped, the third fills slot 3 and
                        ' the fourth ends the loop, so 2 is returned.
                        For Each source As DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
                            Select Case (source.EditFlag)
                                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered



                                    If intIndex >= intDataCount Then Exit For
                                    ' The slot object is changed in place, because the ByVal dest
                                    ' refers to that same object, so the returned reference is not
                                    ' needed. Nothing of the slot is kept back, and its
                                    ' TrackSetting is replaced outright.
                                    ConvertItem(source, destList.Item(intAdvance(intIndex)), IsMonochrome)

                                    intIndex += 1
                            End Select
                        Next
                    End If

                End If
            End With
            Return intIndex
        End Function

        '--------------------------------------------------------------------------------*
        '* 機能：単一データをV51連携データクラスからV63連携データクラスに変換する
        '*
        '* 引数：source - V51連携データクラス
        '*       dest - V63連携データクラス
        '*       IsMonochrome - カラー非搭載機の場合にTrue
        '--------------------------------------------------------------------------------*
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV63.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) _
                                            As DataObjectV63.Device.UserAuth.CTrackInfo
            Dim index As Integer

            ' A Nothing source yields Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal here, so a newly created object reaches the caller only through the
            ' return value.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.CTrackInfo
            End If


            With dest
                ' Nothing is passed, so the settings are always a fresh object that replaces any
                ' TrackSetting dest held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, _
                                                    IsMonochrome)


                ' When the source has no counter block, dest's TrackCounter is left as it was,
                ' whether it came from the reused slot or from a new instance.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV63.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        ' Each counter list is replaced with a new collection instead of being
                        ' merged, so counts already on a reused dest are discarded; an empty
                        ' source list gives an empty collection.
                        .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        'TOTALカウンタ


                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        'COPYカウンタ
                        .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        'PRINTカウンタ
                        .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        'Scan/Faxカウンタ
                        .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))

                        Next

                        'サイズカウンタ
                        .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))

                        Next
                    End With
                End If


                ' The mapped edit flag and the clear request are applied whether or not counters
                ' were copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With


            'Return value
            Return dest
        End Function

        '--------------------------------------------------------------------------------*
        '* 機能：アカウントトラック情報を変換する
        '*
        '* 引数：source - V51連携データクラス
        '*       dest - V63連携データクラス
        '* 引数：IsMonochrome - カラー非搭載機の場合にTrue
        '--------------------------------------------------------------------------------*
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) _
                                                    As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a variable gets the created object back in it;
            ' ConvertItem passes Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' Sub-settings such as TotalPrint and FunctionLimit are written into objects dest
            ' already holds, so those objects must exist on it.
            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                'トータル枚数
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷枚数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷枚数
                With .ColorPrint
                    ' Colour print limits are copied even when IsMonochrome is True; only
                    ' EnableCopy2, EnablePrint2 and EnablePrintSend2 below change with it.
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With


                'カラー送信可否
                With .ColorSend

                    .IsSend = source.ColorSend.IsSend

                End With

                'ボックス数
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '機能制限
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

                    'V63.01向け対応 開始 >>>>
                    If Not IsMonochrome Then
                        ' カラーの場合
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    Else
                        ' 非カラーの場合
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' BlackOnly相当のためAllに変換
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            ' BlackOnly相当のためAllに変換
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            ' BlackOnly相当のためAllに変換
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If

                    End If
                    '<<<< V63.01対応 終了


                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' Like EnableScan2 above, this is copied unchanged whatever IsMonochrome is.
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With


                'コピーカスタムパターン
                With .CopyCustomPattern
                    ' Both custom patterns are switched off regardless of the source, and only
                    ' their IsEnable is touched, so any other pattern fields on dest keep their
                    ' values.
                    .IsEnable = False
                End With

                'スキャンカスタムパターン
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            'Return Value
            Return dest
        End Function

        '--------------------------------------------------------------------------------*
        '* 機能：アカウントトラック カウンタを変換する
        '*
        '* 引数：source - V51連携データクラス
        '*       dest - V63連携データクラス
        '--------------------------------------------------------------------------------*
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            ' Creates dest when it is Nothing and copies the counter type and count; every caller
            ' here passes Nothing, so each counter is a new object.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            'Return Value
            Return dest
        End Function

        '--------------------------------------------------------------------------------*
        '* 機能：アカウントトラック サイズカウンタを変換する
        '*
        '* 引数：source - V51連携データクラス
        '*       dest - V63連携データクラス
        '--------------------------------------------------------------------------------*
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern for size counters: the size code and count are copied into a new object
            ' or the one given.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            'Return Value
            Return dest
        End Function
    End Class
End Namespace
