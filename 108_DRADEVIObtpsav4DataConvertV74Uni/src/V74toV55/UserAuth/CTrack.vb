' Converts V74 track-information objects into their V55 counterparts, either as a new collection
' or by overwriting selected entries of an existing V55 collection. CreateCollection and
' MoveCollection both send each item through ConvertItem. ConvertItem builds the track setting
' with ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter. The app option and monochrome flag pass unchanged down this chain and are
' read only in ConvertTrackSetting, where they can narrow copy and print permissions. Every method
' is Shared and the class holds no fields, so no state is kept between calls.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV55.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoCollectionのコレクションを作成します
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection,
                                                ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfoCollection
            Dim destList As DataObjectV55.Device.UserAuth.CTrackInfoCollection
            destList = New DataObjectV55.Device.UserAuth.CTrackInfoCollection()
            ' Every source item is converted, whatever its EditFlag, and added in source order, so
            ' the result has one entry per source item. Passing Nothing as dest makes ConvertItem
            ' build a new V55 object each time.
            For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Collectionを移し替える
        ''' </summary>
        ''' <param name="sourceList">移し替え元Collection</param>
        ''' <param name="destList">移し替え先Collection</param>
        ''' <param name="intStartIndex">移し替え先StartIndex</param>
        ''' <returns>移し替えた数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As DataObjectV55.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                              ByVal IsMonochrome As Boolean) As Integer
            ' arrIndex starts as Nothing and grows by one slot per match through ReDim Preserve.
            ' intIndexCounter holds its length, and intMovedCounter counts the slots already
            ' overwritten, which also makes it the index of the next slot to fill.
            Dim arrIndex() As Integer = Nothing
            Dim intIndexCounter As Integer = 0
            Dim intMovedCounter As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' 削除・更新の競合がある場合に更新の直前に移し替えるためのIndex配列作成
                    For index As Integer = intStartIndex To .Count - 1
                        ' Only destination entries from intStartIndex on whose V55 flag is
                        ' Modified or Registered become slots, and other entries are never
                        ' touched. Example: with Count 5, intStartIndex 2 and flags at 2..4 of
                        ' Modified, some other flag and Registered, arrIndex becomes {2, 4}.
                        Select Case .Item(index).EditFlag
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve arrIndex(intIndexCounter)
                                arrIndex(intIndexCounter) = index
                                intIndexCounter = intIndexCounter + 1
                        End Select
                    Next

                    ' When no slot was collected, the source list is not read at all and 0 is
                    ' returned.
                    If intIndexCounter > 0 Then
                        For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                ' Source items are filtered on their own V74 flag. Only Registered
                                ' or Modified items take a slot, and other items are skipped
                                ' without advancing intMovedCounter. Continuing the example, three
                                ' such items overwrite entries 2 and 4, the third one ends the
                                ' loop, and 2 is returned.
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified,
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Pairing is by position, not by TrackID. The n-th source item
                                    ' flagged Same, Modify or DbNull overwrites the n-th collected
                                    ' slot. The returned object is not used because the list item
                                    ' itself is filled in. Qualifying items beyond the last slot
                                    ' are not converted.
                                    If intMovedCounter >= intIndexCounter Then Exit For
                                    ' Passing the existing entry makes ConvertItem write into it,
                                    ' replacing its TrackSetting, counter lists, EditFlag and
                                    ' IsExecuteCounterClear. Its TrackCounter keeps its old value
                                    ' when the source item has none.
                                    ConvertItem(item, destList(arrIndex(intMovedCounter)), oAppOption, IsMonochrome)
                                    intMovedCounter = intMovedCounter + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result ranges from 0 up to the number of collected slots.
            Return intMovedCounter

        End Function

        ''' <summary>
        ''' 1Itemの変換を行います.
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo,
                                           ByVal dest As DataObjectV55.Device.UserAuth.CTrackInfo,
                                           ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                           ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfo
            ' A missing source yields Nothing rather than an empty object, and CreateCollection
            ' passes that Nothing straight to Add.
            If source Is Nothing Then Return Nothing
            ' When dest is supplied, that same instance is modified and returned, which is what
            ' lets MoveCollection update list entries in place.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.CTrackInfo
            With dest
                ' The setting is always built on a new V55 object because Nothing is passed as its
                ' dest. Any TrackSetting already on a supplied dest is therefore replaced, not
                ' merged.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, the dest TrackCounter is left unchanged: either
                ' whatever a new object starts with, or the previous value on an entry reused by
                ' MoveCollection.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object and new lists are created on each call, so counters
                    ' from an earlier conversion never mix with the new ones.
                    .TrackCounter = New DataObjectV55.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intcnt As Integer = 0

                        .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is copied index by index in source order. An empty source list
                        ' yields an empty new collection because the loop runs zero times.
                        For intcnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intcnt), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intcnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intcnt), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intcnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intcnt), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intcnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intcnt), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intcnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies SizeCode
                            ' and Count instead of CounterType and Count.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intcnt), Nothing))
                        Next
                    End With
                End If
                ' The V74 edit flag is mapped to the V55 enum through CCommon.GetEditFlag rather
                ' than assigned directly, because the two enums are separate types.
                .EditFlag = DataConvertV74.UnityToUnity.V74toV55.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CTrackSettingの変換を行います.
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <param name="IsMonochrome">AppOption:白黒/カラー判断</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                   ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
            ' Fields are written into dest whether it is new or supplied. Because dest is ByRef, a
            ' caller passing a variable set to Nothing gets the new instance back in that variable
            ' as well as in the return value.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
            With dest
                '変換元=>変換先へフィールドのコピー
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The limit groups below are filled property by property through the sub-objects
                ' dest already holds, rather than by assigning the source sub-objects themselves.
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
                ' Of the colour-send group, only IsSend is carried over.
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

                    ' Narrowing applies only when IsMonochrome is True and
                    ' BulkFunctionConvertTrueIsColor is False. In every other case the three
                    ' values pass through unchanged.
                    If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        ' Within that case only the exact value All is narrowed to BlackOnly, and
                        ' any other value, including Nothing, is copied. Example: with
                        ' IsMonochrome True, the option False and EnableCopy2 All, the result is
                        ' BlackOnly; with the option True it stays All.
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
                    ' Scan and fax-send permissions are copied as they are in both branches, since
                    ' they sit outside the monochrome rule.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 種類別カウンターの変換を行います.
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            ' Only CounterType and Count are copied. A supplied dest keeps its identity and is
            ' also returned, while ConvertItem always passes Nothing here, so a new counter is
            ' made each time.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            With dest
                '変換元=>変換先へフィールドのコピー
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 用紙サイズカウンターの変換を行います.
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same reuse-or-create rule as ConvertTypeCounter, with SizeCode in place
            ' of CounterType.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            With dest
                '変換元=>変換先へフィールドのコピー
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
