' Converts user-authentication track records (settings plus usage counters) from the V53
' data-object model into the V50 model. CreateCollection builds a new V50 collection from every
' source item, while MoveCollection overwrites existing destination items flagged Appended or
' Modified. It pairs them in order with source items flagged Registered, Appended or Modified.
' ConvertItem does the per-record work, handing settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. On a monochrome device, unless the app option
' BulkFunctionConvertTrueIsColor is set, copy, print and print-send permissions of "All" become
' "BlackOnly". All methods are Shared and keep no state between calls.
Namespace V53toV50.UserAuth
    Public Class CTrack

#Region "CTrackInfoCollection"
        ''' <summary>
        ''' 新たにコレクションを作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            ' The collection is created before the loop, so an empty source still yields an empty,
            ' non-null collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            For Each srcItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V50 item; a Nothing
                ' element in sourceList makes ConvertItem return Nothing, and that Nothing is
                ' added as-is.
                destList.Add(ConvertItem(srcItem, Nothing, oAppOption, IsMonochrome))
            Next

            '要素数０でもインスタンスを返す
            Return destList

        End Function

        ''' <summary>
        ''' 既存のコレクションに反映
        ''' 引数DestListの開始位置以降の新規・更新要素に
        ''' SourceListの要素を変換して設定
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="DestList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns>設定要素数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer

            ' m_arrDollarID collects the destination indexes that may be overwritten, lngItemCount
            ' is how many were collected, and iCount is how many were actually written.
            Dim idxDest As Integer
            Dim lngItemCount As Integer = 0
            Dim m_arrDollarID() As Integer = Nothing
            Dim iCount As Integer = 0

            '要素数比較
            If intStartIndex > destList.Count - 1 Then Return 0

            '編集フラグ優先で再構築
            For idxDest = intStartIndex To destList.Count - 1
                ' Only Appended or Modified slots at or after intStartIndex are candidates.
                ' Example: flags [Registered, Modified, Appended] with intStartIndex 1 give
                ' indexes [1, 2] and lngItemCount 2.
                Select Case destList(idxDest).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The array grows by one element per hit; ReDim Preserve keeps the indexes
                        ' already stored.
                        ReDim Preserve m_arrDollarID(lngItemCount)
                        m_arrDollarID(lngItemCount) = idxDest
                        lngItemCount += 1
                    Case Else
                        '処理なし
                End Select
            Next

            '新規・更新の数による処理の分岐
            Select Case lngItemCount
                ' With no candidate slots, destList is left untouched and 0 is returned.
                Case Is <= 0 '引数のリストに差分なし
                    Return 0
                Case Else

                    ' Source items are walked in collection order, so the k-th eligible source
                    ' item fills the k-th collected slot; order in both lists must match for
                    ' records to line up.
                    For Each srcItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList

                        Select Case srcItem.EditFlag


                            ' Source items with any other flag are skipped without using up a
                            ' slot.
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every slot is filled, the remaining eligible source items
                                ' are ignored. If there are fewer eligible source items than
                                ' slots, the extra slots keep their old contents.
                                If iCount >= lngItemCount Then Exit For
                                ' The existing destination object is passed in and mutated, so the
                                ' return value is not needed; its TrackSetting and, when present,
                                ' TrackCounter are replaced with new objects.
                                ConvertItem(srcItem, destList(m_arrDollarID(iCount)), oAppOption, IsMonochrome)
                                iCount = iCount + 1
                        End Select
                    Next

            End Select

            ' The result is between 0 and lngItemCount. Example: 2 slots and 3 eligible source
            ' items give 2.
            Return iCount

        End Function
#End Region

#Region "変換"

        ''' <summary>
        ''' SettingのAll ⇒ BlackOnly変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            ' A missing source yields Nothing and no destination object is created.
            If source Is Nothing Then Return Nothing

            ' Callers that pass Nothing, such as CreateCollection, get a newly allocated item;
            ' otherwise the caller's object is filled in place.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo


            With dest

                '標準新規設定
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is not assigned, so a reused
                ' dest keeps whatever counter it already had.
                Select Case source.TrackCounter Is Nothing
                    Case True
                    Case Else
                        ' A new counter object replaces any previous one, so every list below is
                        ' rebuilt from scratch and no stale entries survive.
                        .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackCounter

                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            '集計値リスト
                            .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                            ' Each list is copied index by index in source order; an empty source
                            ' list leaves an empty destination list.
                            For i As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                            Next

                            '集計値リスト(コピー）
                            .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                            Next

                            '集計値リスト(プリント)
                            .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                            Next

                            '集計値リスト(スキャン＆ファックス)
                            .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                            Next

                            '集計値リスト(サイズ)
                            .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                            Next

                        End With

                End Select

                ' The edit flag belongs to a different enum type in each model, so it is mapped
                ' through the shared helper rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Carries over whether a counter clear is pending, so the converted record still
                ' requests it.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function
#End Region

#Region "ユーザー限定"
#Region "CTrackSetting"
        ''' <summary>
        ''' Copies a track's settings field by field. dest is ByRef, so a Nothing passed in is
        ''' replaced by the new object in the caller's variable as well. source is read without a
        ''' null check and must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType

                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' The nested limit groups are written into the objects dest already holds rather
                ' than replaced, and their values come straight from the matching source groups.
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

                '2011.03.10
                'ColorSend はモノクロでも送信アイコン制限を行うため
                'カラー値で設定します
                With .ColorSend
                    ' Only IsSend is carried over for ColorSend, and it stays outside the
                    ' monochrome branch below.
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both limit pairs (IsLimitOn/Limit and LimitOn/LimitValue) are copied, so either
                ' form stays available to later code.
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

                    'モノクロの場合は All を BlackOnly に変換
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        ' Only the exact string "All" is rewritten; every other value is copied
                        ' unchanged.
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
                        ' Colour devices, or monochrome ones with the option set, keep the three
                        ' permissions exactly as in the source.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send permissions are copied unchanged in every case, since they
                    ' are not part of the colour downgrade.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            Return dest

        End Function
#End Region
#Region "CTypeCounter"
        ''' <summary>
        ''' 種別カウンタの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' Same allocate-if-Nothing pattern as ConvertTrackSetting; because dest is ByRef, the
            ' caller's variable receives the new object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' A type counter is just its type and count, both copied directly.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

#Region "CSizeCounter"
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            ' Allocates a destination when none is given, matching the other converters.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            With dest
                ' A size counter carries its size code and count unchanged into the V50 object.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

#End Region

    End Class

End Namespace
