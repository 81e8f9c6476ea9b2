' Converts V71 track (account) data to V521 in two ways. CreateCollection builds a fresh V521 list
' holding one ConvertItem result per source row. MoveCollection instead writes qualifying source
' rows into existing destination rows flagged Appended, starting from a given index, and returns
' how many rows it filled. ConvertItem converts one row with ConvertTrackSetting for the settings
' and ConvertTypeCounter and ConvertSizeCounter for each counter list. The app option and the
' monochrome flag reach ConvertTrackSetting, where they decide how colour limits are mapped.
Option Explicit On 
Option Strict On

''' <summary>機能関連付けクラス（変換）</summary>
''' <remarks></remarks>
Namespace V71toV521.UserAuth

    ''' <summary>
    ''' Shared helpers that convert V71 track (account) rows into V521 rows, either as fresh objects
    ''' or by filling rows already present in a V521 list.
    ''' </summary>
    Public Class CTrack

#Region " 【CreateCollection】機能関連付け設定一覧を新規作成 "

        ''' <summary>
        ''' [Function] 機能関連付けの一覧を新規作成する
        ''' </summary>
        ''' <param name="sourceList">変換元　機能関連付けの一覧</param>
        ''' <returns>機能関連付けの一覧</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                          ByVal IsMonochrome As Boolean) _
                                                          As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection

            ' Every row of the result is built new; none is taken from an existing V521 list.
            Dim oNewList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection

            For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                ' Rows are converted in source order. ConvertItem returns Nothing for a Nothing
                ' source row, and that result is added as it is.
                oNewList.Add(ConvertItem(oSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return oNewList

        End Function

#End Region

#Region " 【MoveCollection】相手一覧から自分の一覧へデータを移し変える(Namespace間) "

        ''' <summary>
        ''' [Function] 相手一覧から自分の一覧へデータを移し変える
        ''' </summary>
        ''' <param name="sourceList">移し変え元　機能関連付けの一覧</param>
        ''' <param name="destList">移し変え先　機能関連付けの一覧</param>
        ''' <param name="intStartIndex">移し変え先の開始行番号</param>
        ''' <returns>機能関連付け過不足数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                        ByVal IsMonochrome As Boolean) _
                                                        As Integer

            ' Holds the indexes of destination rows that may be overwritten, grown one slot at a
            ' time. oDestArrayIndex is both the next free slot and the number of rows recorded.
            Dim oDestArray() As Integer = Nothing
            Dim oDestArrayIndex As Integer = 0
            Dim intCount As Integer = 0

            ' destList must be non-null, and only its rows from intStartIndex onward are
            ' considered.
            With destList

                ' Nothing is filled and 0 is returned unless intStartIndex is at or below the last row
                ' index. For example, with 5 rows, a start of 5 does nothing.
                If intStartIndex <= .Count - 1 Then

                    ' ～Appendで終りの時→移し変え元のデータがない

                    ' Destの高さを送り記号で送っている場合のために
                    ' EditFlagがAdd(2)かAppend(4)の行番号を配列に記録
                    For intTmp As Integer = intStartIndex To .Count - 1
                        ' Only rows flagged Appended are recorded; rows with any other flag are
                        ' never written by this method.
                        Select Case .Item(intTmp).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended

                                '' 配列を拡張
                                ReDim Preserve oDestArray(oDestArrayIndex)

                                '' 配列にインデックス番号を追加
                                oDestArray(oDestArrayIndex) = intTmp

                                '' 配列インデックス
                                oDestArrayIndex += 1
                        End Select
                    Next

                    ' 上記の配列の数が移し変え先の数
                    If oDestArrayIndex > 0 Then

                        ' Srcの全行分ループ
                        For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                            ' 機能の変換
                            Select Case oSource.EditFlag
                                ' Only source rows flagged Appended or Modified are moved.
                                ' Registered, Deleted and the other flags are skipped and do not
                                ' use up a destination row.
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' The n-th qualifying source row fills the n-th recorded
                                    ' destination row in place. Qualifying source rows beyond the
                                    ' last recorded row are not written.
                                    If intCount >= oDestArrayIndex Then Exit For
                                    ' The destination row is passed as dest, so ConvertItem fills
                                    ' it rather than creating a new row. Trace: rows 2 and 4 are
                                    ' recorded, and the source flags are Modified, Registered,
                                    ' Appended, Appended. Row 2 gets the first source row, row 4
                                    ' gets the third, the fourth stops the loop, and 2 is
                                    ' returned.
                                    ConvertItem(oSource, destList(oDestArray(intCount)), oAppOption, IsMonochrome)

                                    '行インデックス
                                    intCount += 1

                            End Select
                        Next

                    End If

                End If

            End With

            ' This is the number of destination rows filled. It is 0 when the start index is past
            ' the end or no row is flagged Appended, and it never exceeds the number of recorded
            ' rows.
            Return intCount

        End Function

#End Region

#Region " 【ConvertItem】1行データを変換する "

        ''' <summary>
        ''' [Function] 機能関連付け（1行データ）を変換する
        ''' </summary>
        ''' <param name="source">変換元　機能関連付け情報</param>
        ''' <param name="dest">変換先　機能関連付け情報</param>
        ''' <returns>変換先　機能関連付け情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo

            Dim iCount As Integer

            ' A Nothing source gives Nothing back and leaves any dest untouched.
            If source Is Nothing Then
                Return Nothing      ' 処理終了
            End If

            ' dest is ByVal, so a new object made here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
            End If

            ' TrackSetting is always replaced by a new object because Nothing is passed as its
            ' dest, even when dest is an existing row.
            With dest

                ' 設定データ
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' カウンターデータ
                If Not source.TrackCounter Is Nothing Then

                    ' Counters are rebuilt only when the source has them; otherwise dest keeps
                    ' whatever TrackCounter it already had, as can happen for a row passed in by
                    ' MoveCollection.
                    .TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        ' Apart from the lists below, only the track ID and type are taken from
                        ' the counter header.
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        '----------------------------------------------------------------
                        'Total
                        iCount = 0
                        ' Each of the five counter lists is a new collection filled with new
                        ' counter objects in source order, and an empty source list gives an empty
                        ' collection. All five source lists must be non-null.
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(iCount), Nothing))
                        Next

                        '----------------------------------------------------------------
                        'Copy
                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(iCount), Nothing))
                        Next

                        '----------------------------------------------------------------
                        'Print
                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(iCount), Nothing))
                        Next

                        '----------------------------------------------------------------
                        'ScanFax
                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iCount), Nothing))
                        Next

                        '----------------------------------------------------------------
                        'Size
                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For iCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iCount), Nothing))
                        Next

                    End With

                End If

                ' 編集フラグ
                .EditFlag = UnityToUnity.V71toV521.Common.CCommon.GetEditFlag(source.EditFlag)

                ' カウンタークリア実行有無
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns dest, which is the passed row when one was given and a new row otherwise.
            Return dest

        End Function

        ''' <summary>
        ''' [Function] 機能関連付け（1行データ）－設定データを変換する
        ''' </summary>
        ''' <param name="source">変換元　設定データ</param>
        ''' <param name="dest">変換先　設定データ</param>
        ''' <returns>変換先　設定データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) _
                                                   As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting


            ' These locals hold the sub-settings of dest. Each one is taken from dest, filled from
            ' the matching source part and then set back to Nothing.
            Dim oTmpTotalPrint As DataObjectV521.Device.UserAuth.Parameter.CTotalPrint
            Dim oTmpBw As DataObjectV521.Device.UserAuth.Parameter.CBwPrint
            Dim oTmpColor As DataObjectV521.Device.UserAuth.Parameter.CColorPrint
            Dim oTmpColorSend As DataObjectV521.Device.UserAuth.Parameter.CTrackColorSend
            Dim oTmpBoxNo As DataObjectV521.Device.UserAuth.Parameter.CTrackBoxLimit
            Dim oTmpFunctionLimit As DataObjectV521.Device.UserAuth.Parameter.CFunctionLimit

            ' When dest is Nothing a new setting is created and also returned through ByRef.
            ' TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit are not
            ' created here, so they must already exist on dest.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest

                ' The identity, name, info, password with its switch, and the account stop flag
                ' are copied as stored.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' 印刷量（合計）
                oTmpTotalPrint = .TotalPrint
                ' The total, black-and-white and colour print limits carry their on switch, their
                ' print permission where present, and their limit value unchanged.
                oTmpTotalPrint.Limit = source.TotalPrint.Limit
                oTmpTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn     ' 「追加」 2011/11/15 対応No.37
                oTmpTotalPrint = Nothing

                ' 印刷量（白黒）
                oTmpBw = .BwPrint
                oTmpBw.IsLimitOn = source.BwPrint.IsLimitOn
                oTmpBw.IsPrint = source.BwPrint.IsPrint            ' 「追加」 2011/11/15 対応No.37
                oTmpBw.Limit = source.BwPrint.Limit
                oTmpBw = Nothing

                ' 印刷量（カラー）
                oTmpColor = .ColorPrint
                oTmpColor.IsLimitOn = source.ColorPrint.IsLimitOn
                oTmpColor.IsPrint = source.ColorPrint.IsPrint      ' 「追加」 2011/11/15 対応No.37
                oTmpColor.Limit = source.ColorPrint.Limit
                oTmpColor = Nothing

                ' カラー送信
                oTmpColorSend = .ColorSend
                oTmpColorSend.IsSend = source.ColorSend.IsSend     ' 「追加」 2011/11/15 対応No.37
                oTmpColorSend = Nothing

                ' ボックス番号制限
                oTmpBoxNo = .BoxNumberLimit
                ' Both pairs are carried across: the IsLimitOn/Limit pair and the
                ' LimitOn/LimitValue pair.
                oTmpBoxNo.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                oTmpBoxNo.Limit = source.BoxNumberLimit.Limit
                ' 「追加」 2011/11/15 対応No.37
                oTmpBoxNo.LimitOn = source.BoxNumberLimit.LimitOn
                oTmpBoxNo.LimitValue = source.BoxNumberLimit.LimitValue
                oTmpBoxNo = Nothing

                '機能制限
                oTmpFunctionLimit = .FunctionLimit
                ' These flags are copied unchanged whatever the monochrome setting is.
                oTmpFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
                oTmpFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                oTmpFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                oTmpFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                oTmpFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                oTmpFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                oTmpFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                ' The mapping below applies only when both conditions hold: working in monochrome,
                ' and an app option that does not treat bulk true as colour. In every other case
                ' the three colour strings are copied unchanged.
                If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then

                    '機能選択をモノクロで操作時に4.1.39V5適用後は、カラー（複写）にカラー（フル）で設定されていた場合にアプリが落ちるため、
                    'モノクロで操作時にいずれかがカラー（フル）で選択されていた場合は、カラー（自動）へ変換せず、カラー（黒基調）へ変換する。

                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        oTmpFunctionLimit.EnableCopy2 = "BlackOnly"
                    Else
                        oTmpFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If source.FunctionLimit.EnablePrint2 = "All" Then
                        oTmpFunctionLimit.EnablePrint2 = "BlackOnly"
                    Else
                        oTmpFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If source.FunctionLimit.EnablePrintSend2 = "All" Then
                        oTmpFunctionLimit.EnablePrintSend2 = "BlackOnly"
                    Else
                        oTmpFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                Else

                    oTmpFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                    oTmpFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                    oTmpFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                End If

                ' Scan and fax send have no colour mapping and are always copied as they are.
                oTmpFunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2
                oTmpFunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                oTmpFunctionLimit = Nothing

            End With

            Return dest

        End Function

        ''' <summary>
        ''' [Function] カウント数の変換処理（種類別)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter

            ' Copies only the counter type and count. A new counter is created when dest is
            ' Nothing and is handed back through ByRef as well as returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' [Function] カウント数の変換処理（サイズ別)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter

            ' Copies only the size code and count. A new counter is created when dest is Nothing
            ' and is handed back through ByRef as well as returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
